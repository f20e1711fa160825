' Calls remote SOAP operations through Service1, a SoapHttpClientProtocol client. Each operation
' gets a blocking method, two Async overloads and a private completion handler. The blocking
' method puts its arguments into an object array in signature order and passes it to Invoke under
' its own name. Functions cast the first result slot to their return type, and Subs drop the
' result. The Async path creates a completion delegate on first use and keeps it. When the call
' ends, the handler raises the operation's Completed event with the result, error, cancelled flag
' and caller state. Only the first four operations send the instance member AuthHeaderValue as a
' SOAP header.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MelsaRex
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The SoapHeader attribute makes the base class serialize the member named AuthHeaderValue
        ''' into the request header. With Wrapped parameter style, each argument is written as a
        ''' child element named after its VB parameter. Renaming ComName, DSCType, AUName or AUPAN
        ''' therefore changes the XML the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActivateFinSysLic", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateFinSysLic(ByVal ComName As String, ByVal DSCType As Integer, ByVal AUName As String, ByVal AUPAN As String) As Boolean
            ' Invoke finds this method's SOAP metadata by the string name, so the literal must
            ' match the method name exactly. Elements are written in array order, which must
            ' follow the parameter list. A SOAP fault or transport failure is thrown from here as
            ' an exception; it is never reported as a False result.
            Dim results() As Object = Me.Invoke("ActivateFinSysLic", New Object() {ComName, DSCType, AUName, AUPAN})
            ' results(0) holds the deserialized return element. With Option Strict Off, CType
            ' turns a Nothing slot into False without throwing.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState. Handlers of ActivateFinSysLicCompleted then see a Nothing
        ''' UserState and cannot tell overlapping calls apart.
        ''' </summary>
        Public Overloads Sub ActivateFinSysLicAsync(ByVal ComName As String, ByVal DSCType As Integer, ByVal AUName As String, ByVal AUPAN As String)
            Me.ActivateFinSysLicAsync(ComName, DSCType, AUName, AUPAN, Nothing)
        End Sub
        
        Public Overloads Sub ActivateFinSysLicAsync(ByVal ComName As String, ByVal DSCType As Integer, ByVal AUName As String, ByVal AUPAN As String, ByVal userState As Object)
            ' The delegate is built only on the first async call and stored. Every later call
            ' reuses the same callback instead of allocating a new one.
            If (Me.ActivateFinSysLicOperationCompleted Is Nothing) Then
                Me.ActivateFinSysLicOperationCompleted = AddressOf Me.OnActivateFinSysLicOperationCompleted
            End If
            ' InvokeAsync returns at once. The outcome arrives later through the stored delegate
            ' at OnActivateFinSysLicOperationCompleted, and request failures come in the event
            ' args' Error instead of being thrown here.
            Me.InvokeAsync("ActivateFinSysLic", New Object() {ComName, DSCType, AUName, AUPAN}, Me.ActivateFinSysLicOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class passes an InvokeCompletedEventArgs typed as Object, so it is cast before
        ''' use.
        ''' </summary>
        Private Sub OnActivateFinSysLicOperationCompleted(ByVal arg As Object)
            ' ActivateFinSysLicCompletedEvent is the backing field VB creates for the event. It is
            ' Nothing while no handler is attached, and then the outcome, including any error, is
            ' dropped.
            If (Not (Me.ActivateFinSysLicCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed or cancelled call still raises the event, with Error or Cancelled set
                ' alongside Results.
                RaiseEvent ActivateFinSysLicCompleted(Me, New ActivateFinSysLicCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same header and wrapped-literal binding as ActivateFinSysLic. The body holds
        ''' AuthName, then DSCType.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckFinSysDSCStatus", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckFinSysDSCStatus(ByVal AuthName As String, ByVal DSCType As Integer) As Boolean
            ' DSCType is sent exactly as passed, because this method checks no range on the client
            ' side.
            Dim results() As Object = Me.Invoke("CheckFinSysDSCStatus", New Object() {AuthName, DSCType})
            ' The Boolean conversion gives False both for a False reply and for an empty result
            ' slot.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState to the three-argument overload.
        ''' </summary>
        Public Overloads Sub CheckFinSysDSCStatusAsync(ByVal AuthName As String, ByVal DSCType As Integer)
            Me.CheckFinSysDSCStatusAsync(AuthName, DSCType, Nothing)
        End Sub
        
        Public Overloads Sub CheckFinSysDSCStatusAsync(ByVal AuthName As String, ByVal DSCType As Integer, ByVal userState As Object)
            ' Creates the delegate for CheckFinSysDSCStatus once and reuses it on every later
            ' call.
            If (Me.CheckFinSysDSCStatusOperationCompleted Is Nothing) Then
                Me.CheckFinSysDSCStatusOperationCompleted = AddressOf Me.OnCheckFinSysDSCStatusOperationCompleted
            End If
            ' The argument array must match the one built by the blocking CheckFinSysDSCStatus,
            ' element for element.
            Me.InvokeAsync("CheckFinSysDSCStatus", New Object() {AuthName, DSCType}, Me.CheckFinSysDSCStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckFinSysDSCStatusOperationCompleted(ByVal arg As Object)
            ' With no subscriber the handler does nothing, so a failure of this async call would
            ' go unseen.
            If (Not (Me.CheckFinSysDSCStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' CheckFinSysDSCStatusCompletedEventArgs receives the raw Results array. Handlers
                ' read the Boolean from there, after checking Error.
                RaiseEvent CheckFinSysDSCStatusCompleted(Me, New CheckFinSysDSCStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter here is lower-case auPan. Because parameter names become element names,
        ''' this call sends an element named auPan while ActivateFinSysLic sends AUPAN, and XML
        ''' names are case-sensitive.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckFinSysLic", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckFinSysLic(ByVal ComName As String, ByVal auPan As String) As Boolean
            ' The two-element array is ComName, then auPan, matching the order of the signature.
            Dim results() As Object = Me.Invoke("CheckFinSysLic", New Object() {ComName, auPan})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Overload with no state. The completion args will carry Nothing as UserState.
        ''' </summary>
        Public Overloads Sub CheckFinSysLicAsync(ByVal ComName As String, ByVal auPan As String)
            Me.CheckFinSysLicAsync(ComName, auPan, Nothing)
        End Sub
        
        Public Overloads Sub CheckFinSysLicAsync(ByVal ComName As String, ByVal auPan As String, ByVal userState As Object)
            ' Uses the same lazy delegate setup as the other operations, with its own dedicated
            ' member for CheckFinSysLic.
            If (Me.CheckFinSysLicOperationCompleted Is Nothing) Then
                Me.CheckFinSysLicOperationCompleted = AddressOf Me.OnCheckFinSysLicOperationCompleted
            End If
            ' The userState given here comes back unchanged in the completion args.
            Me.InvokeAsync("CheckFinSysLic", New Object() {ComName, auPan}, Me.CheckFinSysLicOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckFinSysLicOperationCompleted(ByVal arg As Object)
            ' The event is raised only when at least one handler is attached.
            If (Not (Me.CheckFinSysLicCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckFinSysLicCompleted(Me, New CheckFinSysLicCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no parameters but still sends the AuthHeaderValue header. It is the last operation
        ''' in this file that does.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetServer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetServer() As Integer
            ' New Object(-1) {} declares an array with upper bound -1, which means zero elements.
            ' The request wrapper therefore carries no child elements.
            Dim results() As Object = Me.Invoke("GetServer", New Object(-1) {})
            ' Integer result. CType turns a Nothing slot into 0, which cannot be told apart from a
            ' returned 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub GetServerAsync()
            ' Passes Nothing as state to the one-argument overload.
            Me.GetServerAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetServerAsync(ByVal userState As Object)
            If (Me.GetServerOperationCompleted Is Nothing) Then
                Me.GetServerOperationCompleted = AddressOf Me.OnGetServerOperationCompleted
            End If
            ' Uses the same empty argument array as the blocking call, so both paths send the same
            ' request.
            Me.InvokeAsync("GetServer", New Object(-1) {}, Me.GetServerOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetServerOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetServerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GetServerCompletedEventArgs wraps the Results array that holds the Integer.
                RaiseEvent GetServerCompleted(Me, New GetServerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' From here on no method has the SoapHeader attribute, so AuthHeaderValue is not sent even
        ''' when set. The DataSet is written by its own IXmlSerializable implementation, which
        ''' includes its schema, so large sets make large requests.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendAllMail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SendAllMail(ByVal DS As DataSet, ByVal Subject As String, ByVal Body As String)
            ' The array Invoke returns is discarded. Success shows only as the absence of an
            ' exception.
            Me.Invoke("SendAllMail", New Object() {DS, Subject, Body})
        End Sub
        
        Public Overloads Sub SendAllMailAsync(ByVal DS As DataSet, ByVal Subject As String, ByVal Body As String)
            ' Passes Nothing as state. SendAllMailCompleted handlers will see no UserState.
            Me.SendAllMailAsync(DS, Subject, Body, Nothing)
        End Sub
        
        Public Overloads Sub SendAllMailAsync(ByVal DS As DataSet, ByVal Subject As String, ByVal Body As String, ByVal userState As Object)
            ' Creates the delegate for SendAllMail on first use and reuses it afterwards.
            If (Me.SendAllMailOperationCompleted Is Nothing) Then
                Me.SendAllMailOperationCompleted = AddressOf Me.OnSendAllMailOperationCompleted
            End If
            ' The DataSet reference is captured into the array at once but serialized only when
            ' the request is written. Changing it before the call finishes can change what is
            ' sent.
            Me.InvokeAsync("SendAllMail", New Object() {DS, Subject, Body}, Me.SendAllMailOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendAllMailOperationCompleted(ByVal arg As Object)
            ' Without a handler, the outcome of this void call, error included, is lost.
            If (Not (Me.SendAllMailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Void operations raise the plain AsyncCompletedEventArgs, which has no result.
                ' invokeArgs.Results is therefore ignored, and handlers get only Error, Cancelled
                ' and UserState.
                RaiseEvent SendAllMailCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Despite the str prefix, strProductID, strStartSl and strToSl are Double and are written
        ''' as xs:double. With Option Strict Off, a String argument is converted implicitly, and
        ''' non-numeric text throws InvalidCastException before anything is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendAllMail_WithTable", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SendAllMail_WithTable(ByVal strProductID As Double, ByVal strStartSl As Double, ByVal strToSl As Double, ByVal FromField As String, ByVal Subject As String, ByVal Body As String, ByVal UserName As String)
            ' The seven elements must stay in signature order, because the serializer writes them
            ' by position.
            Me.Invoke("SendAllMail_WithTable", New Object() {strProductID, strStartSl, strToSl, FromField, Subject, Body, UserName})
        End Sub
        
        Public Overloads Sub SendAllMail_WithTableAsync(ByVal strProductID As Double, ByVal strStartSl As Double, ByVal strToSl As Double, ByVal FromField As String, ByVal Subject As String, ByVal Body As String, ByVal UserName As String)
            ' Passes Nothing as state to the eight-argument overload.
            Me.SendAllMail_WithTableAsync(strProductID, strStartSl, strToSl, FromField, Subject, Body, UserName, Nothing)
        End Sub
        
        Public Overloads Sub SendAllMail_WithTableAsync(ByVal strProductID As Double, ByVal strStartSl As Double, ByVal strToSl As Double, ByVal FromField As String, ByVal Subject As String, ByVal Body As String, ByVal UserName As String, ByVal userState As Object)
            ' Creates the completion delegate for SendAllMail_WithTable once.
            If (Me.SendAllMail_WithTableOperationCompleted Is Nothing) Then
                Me.SendAllMail_WithTableOperationCompleted = AddressOf Me.OnSendAllMail_WithTableOperationCompleted
            End If
            ' The argument array must be the same as the one in the blocking call.
            Me.InvokeAsync("SendAllMail_WithTable", New Object() {strProductID, strStartSl, strToSl, FromField, Subject, Body, UserName}, Me.SendAllMail_WithTableOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendAllMail_WithTableOperationCompleted(ByVal arg As Object)
            ' The event is raised only if a handler is attached.
            If (Not (Me.SendAllMail_WithTableCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' No result is forwarded, since the remote operation returns nothing.
                RaiseEvent SendAllMail_WithTableCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' alist_Emails is a single String, not a collection. It is sent as one element exactly as
        ''' passed, and this method neither splits nor checks it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddAllMails", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AddAllMails(ByVal alist_Emails As String, ByVal ProductID As Double)
            ' ProductID is Double, so an integer id is sent in xs:double form.
            Me.Invoke("AddAllMails", New Object() {alist_Emails, ProductID})
        End Sub
        
        Public Overloads Sub AddAllMailsAsync(ByVal alist_Emails As String, ByVal ProductID As Double)
            ' Passes Nothing as state.
            Me.AddAllMailsAsync(alist_Emails, ProductID, Nothing)
        End Sub
        
        Public Overloads Sub AddAllMailsAsync(ByVal alist_Emails As String, ByVal ProductID As Double, ByVal userState As Object)
            ' Creates the delegate for AddAllMails on first use.
            If (Me.AddAllMailsOperationCompleted Is Nothing) Then
                Me.AddAllMailsOperationCompleted = AddressOf Me.OnAddAllMailsOperationCompleted
            End If
            ' Failures arrive only through AddAllMailsCompleted, as Error.
            Me.InvokeAsync("AddAllMails", New Object() {alist_Emails, ProductID}, Me.AddAllMailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddAllMailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddAllMailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Uses the plain completion args because the operation returns no value.
                RaiseEvent AddAllMailsCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends CDKEY and publicToken in the message body, with no SOAP header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getClient", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getClient(ByVal CDKEY As String, ByVal publicToken As String) As String
            Dim results() As Object = Me.Invoke("getClient", New Object() {CDKEY, publicToken})
            ' String result. A Nothing slot stays Nothing, so callers must allow for a null
            ' string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getClientAsync(ByVal CDKEY As String, ByVal publicToken As String)
            ' Forwards with no state.
            Me.getClientAsync(CDKEY, publicToken, Nothing)
        End Sub
        
        Public Overloads Sub getClientAsync(ByVal CDKEY As String, ByVal publicToken As String, ByVal userState As Object)
            ' Creates the delegate for getClient once and keeps it.
            If (Me.getClientOperationCompleted Is Nothing) Then
                Me.getClientOperationCompleted = AddressOf Me.OngetClientOperationCompleted
            End If
            ' Uses the same two-element array as the blocking getClient.
            Me.InvokeAsync("getClient", New Object() {CDKEY, publicToken}, Me.getClientOperationCompleted, userState)
        End Sub
        
        Private Sub OngetClientOperationCompleted(ByVal arg As Object)
            If (Not (Me.getClientCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' getClientCompletedEventArgs carries the Results array holding the string.
                RaiseEvent getClientCompleted(Me, New getClientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six String arguments are sent as given. The proxy does no format check on the phone,
        ''' mobile or email text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertbVATFeedBack", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub InsertbVATFeedBack(ByVal Name As String, ByVal CompanyName As String, ByVal Address As String, ByVal Phone As String, ByVal Mobile As String, ByVal Email As String)
            ' Order: Name, CompanyName, Address, Phone, Mobile, Email.
            Me.Invoke("InsertbVATFeedBack", New Object() {Name, CompanyName, Address, Phone, Mobile, Email})
        End Sub
        
        Public Overloads Sub InsertbVATFeedBackAsync(ByVal Name As String, ByVal CompanyName As String, ByVal Address As String, ByVal Phone As String, ByVal Mobile As String, ByVal Email As String)
            ' Passes Nothing as state.
            Me.InsertbVATFeedBackAsync(Name, CompanyName, Address, Phone, Mobile, Email, Nothing)
        End Sub
        
        Public Overloads Sub InsertbVATFeedBackAsync(ByVal Name As String, ByVal CompanyName As String, ByVal Address As String, ByVal Phone As String, ByVal Mobile As String, ByVal Email As String, ByVal userState As Object)
            ' Creates the delegate for InsertbVATFeedBack once.
            If (Me.InsertbVATFeedBackOperationCompleted Is Nothing) Then
                Me.InsertbVATFeedBackOperationCompleted = AddressOf Me.OnInsertbVATFeedBackOperationCompleted
            End If
            ' Because the remote call returns nothing, errors show up only in the completion
            ' event.
            Me.InvokeAsync("InsertbVATFeedBack", New Object() {Name, CompanyName, Address, Phone, Mobile, Email}, Me.InsertbVATFeedBackOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertbVATFeedBackOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertbVATFeedBackCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs, with no result slot.
                RaiseEvent InsertbVATFeedBackCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ExistingCustomer is a Double among nine Strings, not a Boolean. Keeping it eighth in the
        ''' array is what lines it up with the server's element order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertDemoFeedback", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub InsertDemoFeedback(ByVal ContactPerson As String, ByVal CompanyName As String, ByVal Address As String, ByVal Phone As String, ByVal Mobile As String, ByVal Email As String, ByVal Product As String, ByVal ExistingCustomer As Double, ByVal ExecutiveName As String, ByVal DemoFor As String)
            ' Ten elements in signature order. Dropping or reordering one shifts every later value
            ' into the wrong element.
            Me.Invoke("InsertDemoFeedback", New Object() {ContactPerson, CompanyName, Address, Phone, Mobile, Email, Product, ExistingCustomer, ExecutiveName, DemoFor})
        End Sub
        
        Public Overloads Sub InsertDemoFeedbackAsync(ByVal ContactPerson As String, ByVal CompanyName As String, ByVal Address As String, ByVal Phone As String, ByVal Mobile As String, ByVal Email As String, ByVal Product As String, ByVal ExistingCustomer As Double, ByVal ExecutiveName As String, ByVal DemoFor As String)
            ' Forwards with Nothing as userState.
            Me.InsertDemoFeedbackAsync(ContactPerson, CompanyName, Address, Phone, Mobile, Email, Product, ExistingCustomer, ExecutiveName, DemoFor, Nothing)
        End Sub
        
        Public Overloads Sub InsertDemoFeedbackAsync(ByVal ContactPerson As String, ByVal CompanyName As String, ByVal Address As String, ByVal Phone As String, ByVal Mobile As String, ByVal Email As String, ByVal Product As String, ByVal ExistingCustomer As Double, ByVal ExecutiveName As String, ByVal DemoFor As String, ByVal userState As Object)
            ' Creates the completion delegate for InsertDemoFeedback once.
            If (Me.InsertDemoFeedbackOperationCompleted Is Nothing) Then
                Me.InsertDemoFeedbackOperationCompleted = AddressOf Me.OnInsertDemoFeedbackOperationCompleted
            End If
            ' Uses the same ten-element array as the blocking call.
            Me.InvokeAsync("InsertDemoFeedback", New Object() {ContactPerson, CompanyName, Address, Phone, Mobile, Email, Product, ExistingCustomer, ExecutiveName, DemoFor}, Me.InsertDemoFeedbackOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertDemoFeedbackOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertDemoFeedbackCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when a handler is attached, and carries no result.
                RaiseEvent InsertDemoFeedbackCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CompanyID is Short, so only values from -32768 to 32767 fit. With Option Strict Off, a
        ''' larger Integer throws OverflowException in the implicit conversion, before the request
        ''' is built.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getBalanceSMS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getBalanceSMS(ByVal CompanyID As Short) As Double
            Dim results() As Object = Me.Invoke("getBalanceSMS", New Object() {CompanyID})
            ' Double result. A Nothing slot becomes 0, the same as a returned 0.
            Return CType(results(0),Double)
        End Function
        
        Public Overloads Sub getBalanceSMSAsync(ByVal CompanyID As Short)
            ' Passes Nothing as state.
            Me.getBalanceSMSAsync(CompanyID, Nothing)
        End Sub
        
        Public Overloads Sub getBalanceSMSAsync(ByVal CompanyID As Short, ByVal userState As Object)
            ' Creates the delegate for getBalanceSMS on first use.
            If (Me.getBalanceSMSOperationCompleted Is Nothing) Then
                Me.getBalanceSMSOperationCompleted = AddressOf Me.OngetBalanceSMSOperationCompleted
            End If
            ' The single-element array holds the Short CompanyID.
            Me.InvokeAsync("getBalanceSMS", New Object() {CompanyID}, Me.getBalanceSMSOperationCompleted, userState)
        End Sub
        
        Private Sub OngetBalanceSMSOperationCompleted(ByVal arg As Object)
            If (Not (Me.getBalanceSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' getBalanceSMSCompletedEventArgs wraps the Results array containing the Double.
                RaiseEvent getBalanceSMSCompleted(Me, New getBalanceSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Adds Place, also a Short, after CompanyID. It has its own SOAPAction, so it is a
        ''' separate remote operation from getBalanceSMS, not an overload of it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/newgetBalanceSMS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function newgetBalanceSMS(ByVal CompanyID As Short, ByVal Place As Short) As Double
            ' CompanyID comes first and Place second. Swapping them would still compile, since
            ' both are Short, but it would query the wrong values.
            Dim results() As Object = Me.Invoke("newgetBalanceSMS", New Object() {CompanyID, Place})
            Return CType(results(0),Double)
        End Function
        
        Public Overloads Sub newgetBalanceSMSAsync(ByVal CompanyID As Short, ByVal Place As Short)
            ' Forwards with no state.
            Me.newgetBalanceSMSAsync(CompanyID, Place, Nothing)
        End Sub
        
        Public Overloads Sub newgetBalanceSMSAsync(ByVal CompanyID As Short, ByVal Place As Short, ByVal userState As Object)
            ' Creates the delegate for newgetBalanceSMS once.
            If (Me.newgetBalanceSMSOperationCompleted Is Nothing) Then
                Me.newgetBalanceSMSOperationCompleted = AddressOf Me.OnnewgetBalanceSMSOperationCompleted
            End If
            ' Uses the same two-element array as the blocking call.
            Me.InvokeAsync("newgetBalanceSMS", New Object() {CompanyID, Place}, Me.newgetBalanceSMSOperationCompleted, userState)
        End Sub
        
        Private Sub OnnewgetBalanceSMSOperationCompleted(ByVal arg As Object)
            If (Not (Me.newgetBalanceSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Double result travels inside the Results array of the typed args.
                RaiseEvent newgetBalanceSMSCompleted(Me, New newgetBalanceSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Here sender is an ordinary String argument, unrelated to the sender of event handlers.
        ''' MobileDetail is one string here, while SendBulkSMSWithoutDeletenew takes an SMSDetail
        ''' object instead.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendBulkSMSWithoutDelete", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SendBulkSMSWithoutDelete(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String)
            ' The values CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo and
            ' Salutation are sent in that order, and nothing is returned.
            Me.Invoke("SendBulkSMSWithoutDelete", New Object() {CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation})
        End Sub
        
        Public Overloads Sub SendBulkSMSWithoutDeleteAsync(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String)
            ' Passes Nothing as state to the eight-argument overload.
            Me.SendBulkSMSWithoutDeleteAsync(CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation, Nothing)
        End Sub
        
        Public Overloads Sub SendBulkSMSWithoutDeleteAsync(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String, ByVal userState As Object)
            ' Creates the delegate for SendBulkSMSWithoutDelete on first use.
            If (Me.SendBulkSMSWithoutDeleteOperationCompleted Is Nothing) Then
                Me.SendBulkSMSWithoutDeleteOperationCompleted = AddressOf Me.OnSendBulkSMSWithoutDeleteOperationCompleted
            End If
            ' The outcome arrives only through SendBulkSMSWithoutDeleteCompleted.
            Me.InvokeAsync("SendBulkSMSWithoutDelete", New Object() {CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation}, Me.SendBulkSMSWithoutDeleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendBulkSMSWithoutDeleteOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendBulkSMSWithoutDeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain completion args, because the operation has no return value.
                RaiseEvent SendBulkSMSWithoutDeleteCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MobileDetail is an SMSDetail written by XmlSerializer as a nested element. That type
        ''' must stay XML-serializable, with a public parameterless constructor, or building the
        ''' request fails.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendBulkSMSWithoutDeletenew", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SendBulkSMSWithoutDeletenew(ByVal CompanyID As Short, ByVal MobileDetail As SMSDetail, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String)
            ' Same seven-element layout as SendBulkSMSWithoutDelete, except that the second
            ' element is the SMSDetail object.
            Me.Invoke("SendBulkSMSWithoutDeletenew", New Object() {CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation})
        End Sub
        
        Public Overloads Sub SendBulkSMSWithoutDeletenewAsync(ByVal CompanyID As Short, ByVal MobileDetail As SMSDetail, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String)
            ' Forwards with no state.
            Me.SendBulkSMSWithoutDeletenewAsync(CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation, Nothing)
        End Sub
        
        Public Overloads Sub SendBulkSMSWithoutDeletenewAsync(ByVal CompanyID As Short, ByVal MobileDetail As SMSDetail, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String, ByVal userState As Object)
            ' Creates the delegate for SendBulkSMSWithoutDeletenew once.
            If (Me.SendBulkSMSWithoutDeletenewOperationCompleted Is Nothing) Then
                Me.SendBulkSMSWithoutDeletenewOperationCompleted = AddressOf Me.OnSendBulkSMSWithoutDeletenewOperationCompleted
            End If
            ' Uses the same array as the blocking call, with the SMSDetail object second.
            Me.InvokeAsync("SendBulkSMSWithoutDeletenew", New Object() {CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation}, Me.SendBulkSMSWithoutDeletenewOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendBulkSMSWithoutDeletenewOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendBulkSMSWithoutDeletenewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only if a handler is attached. A serialization error in SMSDetail would
                ' surface here as Error.
                RaiseEvent SendBulkSMSWithoutDeletenewCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a String, unlike the Boolean of ActivateFinSysLic, and sends no SOAP header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActivateSenderID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateSenderID(ByVal SenderName As String) As String
            Dim results() As Object = Me.Invoke("ActivateSenderID", New Object() {SenderName})
            ' A Nothing slot stays Nothing, so a missing reply reaches the caller as a null
            ' string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ActivateSenderIDAsync(ByVal SenderName As String)
            ' Passes Nothing as state.
            Me.ActivateSenderIDAsync(SenderName, Nothing)
        End Sub
        
        Public Overloads Sub ActivateSenderIDAsync(ByVal SenderName As String, ByVal userState As Object)
            ' Creates the delegate for ActivateSenderID on first use.
            If (Me.ActivateSenderIDOperationCompleted Is Nothing) Then
                Me.ActivateSenderIDOperationCompleted = AddressOf Me.OnActivateSenderIDOperationCompleted
            End If
            ' The single-element array holds SenderName.
            Me.InvokeAsync("ActivateSenderID", New Object() {SenderName}, Me.ActivateSenderIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnActivateSenderIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActivateSenderIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' ActivateSenderIDCompletedEventArgs carries the string inside Results.
                RaiseEvent ActivateSenderIDCompleted(Me, New ActivateSenderIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same seven parameters, in the same order, as SendBulkSMSWithoutDelete, but
        ''' uses a different SOAPAction. The two are distinct server operations, and calling the
        ''' wrong one runs the other operation without any error on this side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendBulkSMS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SendBulkSMS(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String)
            ' The return array is discarded. A fault arrives as an exception.
            Me.Invoke("SendBulkSMS", New Object() {CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation})
        End Sub
        
        Public Overloads Sub SendBulkSMSAsync(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String)
            ' Forwards all seven arguments, plus Nothing as userState, to the eight-argument
            ' overload.
            Me.SendBulkSMSAsync(CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation, Nothing)
        End Sub
        
    End Class
    
End Namespace
