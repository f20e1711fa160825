' Client proxy calls for a SOAP web service. Each remote operation can be called three ways: a
' blocking call, an asynchronous start with or without a caller token, and a private completion
' handler. Blocking calls pass the operation name and an ordered argument array to the inherited
' Invoke, then unwrap the first response element. Asynchronous calls pass the same array to
' InvokeAsync along with a callback delegate, which is stored in a numbered field the first time
' it is needed. When the request ends, that callback raises the matching Completed event with the
' result, error, cancellation flag and caller token, but only if a handler is attached. Operations
' marked with the AuthHeaderValue SOAP header attribute send that member as a header on both
' paths, so it must be set before they are called.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub GetCusIDAsync(ByVal Key As String, ByVal userState As Object)
            ' The delegate is built only on the first asynchronous GetCusID call and kept in this
            ' field, so later calls reuse the same instance instead of creating a new one each
            ' time.
            If (Me._operationCallback76 Is Nothing) Then
                Me._operationCallback76 = AddressOf Me.OnGetCusIDCompleted
            End If
            ' InvokeAsync finds the proxy method by this name and reads its SOAP attributes, so
            ' the string must match that method exactly. Key becomes the single request element.
            ' The userState goes out with the request and comes back in the event arguments, which
            ' lets a caller tell concurrent calls apart. The base class rejects a non-Nothing
            ' token that another pending call is still using.
            Me.InvokeAsync("GetCusID", New Object() {Key}, Me._operationCallback76, userState)
        End Sub
        
        Private Sub OnGetCusIDCompleted(ByVal arg As Object)
            ' GetCusIDCompletedEvent is the hidden delegate field Visual Basic creates behind the
            ' GetCusIDCompleted event. It is Nothing while no handler is attached, and in that
            ' case the response, including any error, is dropped without notice.
            If (Not (Me.GetCusIDCompletedEvent) Is Nothing) Then
                ' The callback signature takes a plain Object, so the InvokeCompletedEventArgs
                ' that the base class passes must be cast back before its parts can be read.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the deserialized response elements. Error carries any SOAP fault
                ' or transport failure, which the blocking call would have thrown instead. The
                ' handler runs on the synchronization context captured when the call started, for
                ' example the UI thread of a forms application.
                RaiseEvent GetCusIDCompleted(Me, New GetCusIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActivateSapb1Lic", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateSapb1Lic(ByVal ComName As String, ByVal DSCType As Integer, ByVal AUName As String, ByVal AUPAN As String, ByVal productid As Integer) As Boolean
            ' Invoke blocks until the response arrives and throws on a SOAP fault or network
            ' error, so nothing is returned in those cases. The serializer maps array elements to
            ' this method's parameters by position, so the order here must follow the signature.
            ' For example, swapping ComName and AUName in the array would send each value under
            ' the other's element name.
            Dim results() As Object = Me.Invoke("ActivateSapb1Lic", New Object() {ComName, DSCType, AUName, AUPAN, productid})
            ' results lists the return value first, followed by any out parameters. This operation
            ' has no out parameters, so only index 0 is read and unboxed to Boolean.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ActivateSapb1LicAsync(ByVal ComName As String, ByVal DSCType As Integer, ByVal AUName As String, ByVal AUPAN As String, ByVal productid As Integer)
            ' Passes Nothing as the caller token, so the completion event's UserState is Nothing.
            ' Concurrent calls made through this overload cannot be told apart by token.
            Me.ActivateSapb1LicAsync(ComName, DSCType, AUName, AUPAN, productid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActivateSapb1LicAsync(ByVal ComName As String, ByVal DSCType As Integer, ByVal AUName As String, ByVal AUPAN As String, ByVal productid As Integer, ByVal userState As Object)
            If (Me._operationCallback77 Is Nothing) Then
                Me._operationCallback77 = AddressOf Me.OnActivateSapb1LicCompleted
            End If
            ' The five arguments follow the order of the blocking ActivateSapb1Lic, because both
            ' paths serialize against that method's parameter list.
            Me.InvokeAsync("ActivateSapb1Lic", New Object() {ComName, DSCType, AUName, AUPAN, productid}, Me._operationCallback77, userState)
        End Sub
        
        Private Sub OnActivateSapb1LicCompleted(ByVal arg As Object)
            If (Not (Me.ActivateSapb1LicCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed through as received. Nothing here retries or
                ' throws, so deciding how to treat a failed activation is left to the handler.
                RaiseEvent ActivateSapb1LicCompleted(Me, New ActivateSapb1LicCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckSapb1Lic", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckSapb1Lic(ByVal ComName As String, ByVal auPan As String, ByVal productid As Integer) As Boolean
            ' Same header and blocking behaviour as ActivateSapb1Lic. Only ComName, auPan and
            ' productid are sent, in that order.
            Dim results() As Object = Me.Invoke("CheckSapb1Lic", New Object() {ComName, auPan, productid})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckSapb1LicAsync(ByVal ComName As String, ByVal auPan As String, ByVal productid As Integer)
            ' Shortcut overload. The completion still arrives through CheckSapb1LicCompleted, with
            ' a Nothing token.
            Me.CheckSapb1LicAsync(ComName, auPan, productid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckSapb1LicAsync(ByVal ComName As String, ByVal auPan As String, ByVal productid As Integer, ByVal userState As Object)
            If (Me._operationCallback78 Is Nothing) Then
                Me._operationCallback78 = AddressOf Me.OnCheckSapb1LicCompleted
            End If
            ' Each operation has its own callback field, so every operation keeps its own
            ' completion handler. Sharing one field between two operations would send responses to
            ' the wrong event.
            Me.InvokeAsync("CheckSapb1Lic", New Object() {ComName, auPan, productid}, Me._operationCallback78, userState)
        End Sub
        
        Private Sub OnCheckSapb1LicCompleted(ByVal arg As Object)
            If (Not (Me.CheckSapb1LicCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the same Boolean the blocking CheckSapb1Lic would return,
                ' together with the error and cancellation state.
                RaiseEvent CheckSapb1LicCompleted(Me, New CheckSapb1LicCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckSapb1DSCStatus", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckSapb1DSCStatus(ByVal AuthName As String, ByVal DSCType As Integer, ByVal productid As Integer) As Boolean
            ' DSCType is sent as an Integer. A Double passed by a caller with Option Strict Off is
            ' rounded half to even at the call site, so 2.5 arrives as 2 and 3.5 arrives as 4.
            Dim results() As Object = Me.Invoke("CheckSapb1DSCStatus", New Object() {AuthName, DSCType, productid})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckSapb1DSCStatusAsync(ByVal AuthName As String, ByVal DSCType As Integer, ByVal productid As Integer)
            ' The other overload creates the callback lazily, so calling this one first is enough
            ' to set it up.
            Me.CheckSapb1DSCStatusAsync(AuthName, DSCType, productid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckSapb1DSCStatusAsync(ByVal AuthName As String, ByVal DSCType As Integer, ByVal productid As Integer, ByVal userState As Object)
            If (Me._operationCallback79 Is Nothing) Then
                Me._operationCallback79 = AddressOf Me.OnCheckSapb1DSCStatusCompleted
            End If
            ' The same three values as the blocking call, in the same order, so the request bodies
            ' of the two paths are identical.
            Me.InvokeAsync("CheckSapb1DSCStatus", New Object() {AuthName, DSCType, productid}, Me._operationCallback79, userState)
        End Sub
        
        Private Sub OnCheckSapb1DSCStatusCompleted(ByVal arg As Object)
            If (Not (Me.CheckSapb1DSCStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckSapb1DSCStatusCompleted(Me, New CheckSapb1DSCStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActivateFinSysLic", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateFinSysLic(ByVal ComName As String, ByVal DSCType As Integer, ByVal AUName As String, ByVal AUPAN As String) As Boolean
            ' Same as ActivateSapb1Lic but without productid, so the request carries four values:
            ' ComName, DSCType, AUName and AUPAN.
            Dim results() As Object = Me.Invoke("ActivateFinSysLic", New Object() {ComName, DSCType, AUName, AUPAN})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ActivateFinSysLicAsync(ByVal ComName As String, ByVal DSCType As Integer, ByVal AUName As String, ByVal AUPAN As String)
            ' Caller token is Nothing, as with the other shortcut overloads.
            Me.ActivateFinSysLicAsync(ComName, DSCType, AUName, AUPAN, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActivateFinSysLicAsync(ByVal ComName As String, ByVal DSCType As Integer, ByVal AUName As String, ByVal AUPAN As String, ByVal userState As Object)
            If (Me._operationCallback80 Is Nothing) Then
                Me._operationCallback80 = AddressOf Me.OnActivateFinSysLicCompleted
            End If
            ' Uses its own callback field, separate from the Sapb1 operations, so FinSys and Sapb1
            ' completions raise different events.
            Me.InvokeAsync("ActivateFinSysLic", New Object() {ComName, DSCType, AUName, AUPAN}, Me._operationCallback80, userState)
        End Sub
        
        Private Sub OnActivateFinSysLicCompleted(ByVal arg As Object)
            If (Not (Me.ActivateFinSysLicCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActivateFinSysLicCompleted(Me, New ActivateFinSysLicCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckFinSysDSCStatus", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckFinSysDSCStatus(ByVal AuthName As String, ByVal DSCType As Integer) As Boolean
            ' Two-element request. The Boolean return is read from results(0), as in the other
            ' check operations.
            Dim results() As Object = Me.Invoke("CheckFinSysDSCStatus", New Object() {AuthName, DSCType})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckFinSysDSCStatusAsync(ByVal AuthName As String, ByVal DSCType As Integer)
            Me.CheckFinSysDSCStatusAsync(AuthName, DSCType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckFinSysDSCStatusAsync(ByVal AuthName As String, ByVal DSCType As Integer, ByVal userState As Object)
            If (Me._operationCallback81 Is Nothing) Then
                Me._operationCallback81 = AddressOf Me.OnCheckFinSysDSCStatusCompleted
            End If
            ' Only AuthName and DSCType are sent. There is no product element, unlike
            ' CheckSapb1DSCStatusAsync.
            Me.InvokeAsync("CheckFinSysDSCStatus", New Object() {AuthName, DSCType}, Me._operationCallback81, userState)
        End Sub
        
        Private Sub OnCheckFinSysDSCStatusCompleted(ByVal arg As Object)
            If (Not (Me.CheckFinSysDSCStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckFinSysDSCStatusCompleted(Me, New CheckFinSysDSCStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckFinSysLic", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckFinSysLic(ByVal ComName As String, ByVal auPan As String) As Boolean
            ' Sends ComName and auPan with the header and unboxes the Boolean reply.
            Dim results() As Object = Me.Invoke("CheckFinSysLic", New Object() {ComName, auPan})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckFinSysLicAsync(ByVal ComName As String, ByVal auPan As String)
            Me.CheckFinSysLicAsync(ComName, auPan, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckFinSysLicAsync(ByVal ComName As String, ByVal auPan As String, ByVal userState As Object)
            If (Me._operationCallback82 Is Nothing) Then
                Me._operationCallback82 = AddressOf Me.OnCheckFinSysLicCompleted
            End If
            ' The completion for this call raises CheckFinSysLicCompleted only, even when a FinSys
            ' activation call is pending at the same time.
            Me.InvokeAsync("CheckFinSysLic", New Object() {ComName, auPan}, Me._operationCallback82, userState)
        End Sub
        
        Private Sub OnCheckFinSysLicCompleted(ByVal arg As Object)
            If (Not (Me.CheckFinSysLicCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckFinSysLicCompleted(Me, New CheckFinSysLicCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetServer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetServer() As Integer
            ' New Object(-1) {} declares an array whose upper bound is -1, which is an empty
            ' array, so the request body carries no parameters.
            Dim results() As Object = Me.Invoke("GetServer", New Object(-1) {})
            ' The single return element is unboxed as Integer.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetServerAsync()
            ' Forwards with a Nothing token. The lazily created callback is shared with the
            ' overload below.
            Me.GetServerAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetServerAsync(ByVal userState As Object)
            If (Me._operationCallback83 Is Nothing) Then
                Me._operationCallback83 = AddressOf Me.OnGetServerCompleted
            End If
            ' Uses the same empty argument array as the blocking call.
            Me.InvokeAsync("GetServer", New Object(-1) {}, Me._operationCallback83, userState)
        End Sub
        
        Private Sub OnGetServerCompleted(ByVal arg As Object)
            If (Not (Me.GetServerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers get the Integer result through the typed event args, or an Error if the
                ' call failed.
                RaiseEvent GetServerCompleted(Me, New GetServerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendAllMail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SendAllMail(ByVal DS As System.Data.DataSet, ByVal Subject As String, ByVal Body As String)
            ' SendAllMail carries no SoapHeader attribute, so AuthHeaderValue is not sent. The
            ' DataSet is written into the request with its schema and rows, so the message grows
            ' with the data. The operation returns nothing, and the array returned by Invoke is
            ' ignored.
            Me.Invoke("SendAllMail", New Object() {DS, Subject, Body})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendAllMailAsync(ByVal DS As System.Data.DataSet, ByVal Subject As String, ByVal Body As String)
            Me.SendAllMailAsync(DS, Subject, Body, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendAllMailAsync(ByVal DS As System.Data.DataSet, ByVal Subject As String, ByVal Body As String, ByVal userState As Object)
            If (Me._operationCallback84 Is Nothing) Then
                Me._operationCallback84 = AddressOf Me.OnSendAllMailCompleted
            End If
            ' The whole DataSet is captured in the argument array when the call starts. Changing
            ' it afterwards from another thread while the request is being serialized is not
            ' coordinated here.
            Me.InvokeAsync("SendAllMail", New Object() {DS, Subject, Body}, Me._operationCallback84, userState)
        End Sub
        
        Private Sub OnSendAllMailCompleted(ByVal arg As Object)
            If (Not (Me.SendAllMailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The operation has no return value, so the plain AsyncCompletedEventArgs is used
                ' and Results is not forwarded. Handlers can only learn whether the call failed or
                ' was cancelled.
                RaiseEvent SendAllMailCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendAllMail_WithTable", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SendAllMail_WithTable(ByVal strProductID As Double, ByVal strStartSl As Double, ByVal strToSl As Double, ByVal FromField As String, ByVal Subject As String, ByVal Body As String, ByVal UserName As String)
            ' strProductID, strStartSl and strToSl are Double and are sent as numbers. A String
            ' argument converts only where the caller's Option Strict is Off, and non-numeric text
            ' then throws InvalidCastException before any request is sent.
            Me.Invoke("SendAllMail_WithTable", New Object() {strProductID, strStartSl, strToSl, FromField, Subject, Body, UserName})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendAllMail_WithTableAsync(ByVal strProductID As Double, ByVal strStartSl As Double, ByVal strToSl As Double, ByVal FromField As String, ByVal Subject As String, ByVal Body As String, ByVal UserName As String)
            Me.SendAllMail_WithTableAsync(strProductID, strStartSl, strToSl, FromField, Subject, Body, UserName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendAllMail_WithTableAsync(ByVal strProductID As Double, ByVal strStartSl As Double, ByVal strToSl As Double, ByVal FromField As String, ByVal Subject As String, ByVal Body As String, ByVal UserName As String, ByVal userState As Object)
            If (Me._operationCallback85 Is Nothing) Then
                Me._operationCallback85 = AddressOf Me.OnSendAllMailWithTableCompleted
            End If
            ' The seven values keep the blocking method's order: strProductID, strStartSl,
            ' strToSl, FromField, Subject, Body, UserName.
            Me.InvokeAsync("SendAllMail_WithTable", New Object() {strProductID, strStartSl, strToSl, FromField, Subject, Body, UserName}, Me._operationCallback85, userState)
        End Sub
        
        Private Sub OnSendAllMailWithTableCompleted(ByVal arg As Object)
            If (Not (Me.SendAllMail_WithTableCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Like SendAllMail, completion carries only error, cancellation and token.
                RaiseEvent SendAllMail_WithTableCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddAllMails", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AddAllMails(ByVal alist_Emails As String, ByVal ProductID As Double)
            ' alist_Emails is a single String, so a caller with several addresses must combine
            ' them into one value before this call.
            Me.Invoke("AddAllMails", New Object() {alist_Emails, ProductID})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddAllMailsAsync(ByVal alist_Emails As String, ByVal ProductID As Double)
            Me.AddAllMailsAsync(alist_Emails, ProductID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddAllMailsAsync(ByVal alist_Emails As String, ByVal ProductID As Double, ByVal userState As Object)
            If (Me._operationCallback86 Is Nothing) Then
                Me._operationCallback86 = AddressOf Me.OnAddAllMailsCompleted
            End If
            ' ProductID travels as a Double after the address string, matching the blocking call.
            Me.InvokeAsync("AddAllMails", New Object() {alist_Emails, ProductID}, Me._operationCallback86, userState)
        End Sub
        
        Private Sub OnAddAllMailsCompleted(ByVal arg As Object)
            If (Not (Me.AddAllMailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' No result is forwarded. A handler that needs confirmation has only the Error
                ' property to check.
                RaiseEvent AddAllMailsCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getClient", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getClient(ByVal CDKEY As String, ByVal publicToken As String) As String
            ' getClient, like every operation after it in this class, sends no SOAP header. CDKEY
            ' and publicToken travel only as body elements.
            Dim results() As Object = Me.Invoke("getClient", New Object() {CDKEY, publicToken})
            ' results(0) is Nothing when the service returns no value, and CType passes Nothing
            ' through unchanged, so callers must allow for a Nothing result.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getClientAsync(ByVal CDKEY As String, ByVal publicToken As String)
            Me.getClientAsync(CDKEY, publicToken, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getClientAsync(ByVal CDKEY As String, ByVal publicToken As String, ByVal userState As Object)
            If (Me._operationCallback87 Is Nothing) Then
                Me._operationCallback87 = AddressOf Me.OnGetClientCompleted
            End If
            ' The two string arguments are sent in the same order as the blocking call.
            Me.InvokeAsync("getClient", New Object() {CDKEY, publicToken}, Me._operationCallback87, userState)
        End Sub
        
        Private Sub OnGetClientCompleted(ByVal arg As Object)
            If (Not (Me.getClientCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event args carry the String result along with the error and
                ' cancellation state.
                RaiseEvent getClientCompleted(Me, New getClientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertbVATFeedBack", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub InsertbVATFeedBack(ByVal Name As String, ByVal CompanyName As String, ByVal Address As String, ByVal Phone As String, ByVal Mobile As String, ByVal Email As String)
            ' Six String values are sent in this order. Phone and Mobile are separate elements, so
            ' swapping them in the array would store each number under the other's name.
            Me.Invoke("InsertbVATFeedBack", New Object() {Name, CompanyName, Address, Phone, Mobile, Email})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InsertbVATFeedBackAsync(ByVal Name As String, ByVal CompanyName As String, ByVal Address As String, ByVal Phone As String, ByVal Mobile As String, ByVal Email As String)
            Me.InsertbVATFeedBackAsync(Name, CompanyName, Address, Phone, Mobile, Email, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InsertbVATFeedBackAsync(ByVal Name As String, ByVal CompanyName As String, ByVal Address As String, ByVal Phone As String, ByVal Mobile As String, ByVal Email As String, ByVal userState As Object)
            If (Me._operationCallback88 Is Nothing) Then
                Me._operationCallback88 = AddressOf Me.OnInsertbVATFeedBackCompleted
            End If
            ' The token is returned untouched in InsertbVATFeedBackCompleted. The call has no
            ' result value.
            Me.InvokeAsync("InsertbVATFeedBack", New Object() {Name, CompanyName, Address, Phone, Mobile, Email}, Me._operationCallback88, userState)
        End Sub
        
        Private Sub OnInsertbVATFeedBackCompleted(ByVal arg As Object)
            If (Not (Me.InsertbVATFeedBackCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only error, cancellation and token reach the handler, since the operation
                ' returns nothing.
                RaiseEvent InsertbVATFeedBackCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertDemoFeedback", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub InsertDemoFeedback(ByVal ContactPerson As String, ByVal CompanyName As String, ByVal Address As String, ByVal Phone As String, ByVal Mobile As String, ByVal Email As String, ByVal Product As String, ByVal ExistingCustomer As Double, ByVal ExecutiveName As String, ByVal DemoFor As String)
            ' ExistingCustomer is the only numeric value among the ten and is sent as a Double.
            ' Under Visual Basic conversion rules, a Boolean True passed by a caller becomes -1
            ' and False becomes 0.
            Me.Invoke("InsertDemoFeedback", New Object() {ContactPerson, CompanyName, Address, Phone, Mobile, Email, Product, ExistingCustomer, ExecutiveName, DemoFor})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InsertDemoFeedbackAsync(ByVal ContactPerson As String, ByVal CompanyName As String, ByVal Address As String, ByVal Phone As String, ByVal Mobile As String, ByVal Email As String, ByVal Product As String, ByVal ExistingCustomer As Double, ByVal ExecutiveName As String, ByVal DemoFor As String)
            Me.InsertDemoFeedbackAsync(ContactPerson, CompanyName, Address, Phone, Mobile, Email, Product, ExistingCustomer, ExecutiveName, DemoFor, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InsertDemoFeedbackAsync(ByVal ContactPerson As String, ByVal CompanyName As String, ByVal Address As String, ByVal Phone As String, ByVal Mobile As String, ByVal Email As String, ByVal Product As String, ByVal ExistingCustomer As Double, ByVal ExecutiveName As String, ByVal DemoFor As String, ByVal userState As Object)
            If (Me._operationCallback89 Is Nothing) Then
                Me._operationCallback89 = AddressOf Me.OnInsertDemoFeedbackCompleted
            End If
            ' The ten values must stay in signature order, from ContactPerson through DemoFor.
            Me.InvokeAsync("InsertDemoFeedback", New Object() {ContactPerson, CompanyName, Address, Phone, Mobile, Email, Product, ExistingCustomer, ExecutiveName, DemoFor}, Me._operationCallback89, userState)
        End Sub
        
        Private Sub OnInsertDemoFeedbackCompleted(ByVal arg As Object)
            If (Not (Me.InsertDemoFeedbackCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' No result is forwarded for this operation.
                RaiseEvent InsertDemoFeedbackCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getBalanceSMS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getBalanceSMS(ByVal CompanyID As Short) As Double
            ' CompanyID is a Short, so only values from -32768 to 32767 fit. Passing an Integer
            ' such as 40000 throws OverflowException at the call site, before any request is sent.
            Dim results() As Object = Me.Invoke("getBalanceSMS", New Object() {CompanyID})
            ' The balance arrives as a Double and is unboxed without rounding.
            Return CType(results(0),Double)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getBalanceSMSAsync(ByVal CompanyID As Short)
            Me.getBalanceSMSAsync(CompanyID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getBalanceSMSAsync(ByVal CompanyID As Short, ByVal userState As Object)
            If (Me._operationCallback90 Is Nothing) Then
                Me._operationCallback90 = AddressOf Me.OnGetBalanceSMSCompleted
            End If
            ' The Short CompanyID is boxed into the argument array as is, so the wire type matches
            ' the blocking call.
            Me.InvokeAsync("getBalanceSMS", New Object() {CompanyID}, Me._operationCallback90, userState)
        End Sub
        
        Private Sub OnGetBalanceSMSCompleted(ByVal arg As Object)
            If (Not (Me.getBalanceSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the Double balance from the typed event args, or an Error if the
                ' call failed.
                RaiseEvent getBalanceSMSCompleted(Me, New getBalanceSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/newgetBalanceSMS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function newgetBalanceSMS(ByVal CompanyID As Short, ByVal Place As Short) As Double
            ' Same as getBalanceSMS with a second Short, Place, sent after CompanyID. Both
            ' parameters share the Short range limit.
            Dim results() As Object = Me.Invoke("newgetBalanceSMS", New Object() {CompanyID, Place})
            ' The reply is unboxed as Double, like the other balance call.
            Return CType(results(0),Double)
        End Function
        
        '''<remarks/>
        Public Overloads Sub newgetBalanceSMSAsync(ByVal CompanyID As Short, ByVal Place As Short)
            ' Forwards with a Nothing caller token to the overload that also takes userState, in
            ' the same way as the other operations here.
            Me.newgetBalanceSMSAsync(CompanyID, Place, Nothing)
        End Sub
        
    End Class
    
End Namespace
