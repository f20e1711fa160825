' Client-side SOAP proxy methods for SMS credit updates, report lookups by date, mobile number,
' text or name, and user validation, on a partial class that derives from SoapHttpClientProtocol.
' Each synchronous function passes a message name and a positional argument array to Invoke, then
' casts the first element of the reply. Most operations also have two async overloads: the short
' one forwards a Nothing userState, and the long one caches a completion delegate and calls
' InvokeAsync. The base class then calls a private handler that raises the matching Completed
' event only when a subscriber exists. The only state shared across calls is the cached delegate
' fields and the event subscriptions.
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
        Public Event SendBulkSMSWithoutDeletenewCompleted As SendBulkSMSWithoutDeletenewCompletedEventHandler
        
        '''<remarks/>
        Public Event ActivateSenderIDCompleted As ActivateSenderIDCompletedEventHandler
        
        '''<remarks/>
        Public Event SendBulkSMSCompleted As SendBulkSMSCompletedEventHandler
        
        '''<remarks/>
        Public Event SendPendingSMSNewCompleted As SendPendingSMSNewCompletedEventHandler
        
        '''<remarks/>
        Public Event SendPendingSMSCompleted As SendPendingSMSCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPendingSMSCompleted As GetPendingSMSCompletedEventHandler
        
        '''<remarks/>
        Public Event newGetPendingSMSCompleted As newGetPendingSMSCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateSMSCredit", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateSMSCredit(ByVal CompanyID As Short, ByVal CreditedValue As Double, ByVal CreditedBy As String) As Boolean
            ' Invoke finds this method's SOAP metadata by the name string, so that string must
            ' match the method's message name exactly. Arguments are serialized by position, so
            ' the array order must match the parameter list.
            Dim results() As Object = Me.Invoke("UpdateSMSCredit", New Object() {CompanyID, CreditedValue, CreditedBy})
            ' With the Wrapped parameter style, the reply element's return value comes back as
            ' element 0 of the results array. It is cast to this function's declared return type.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateSMSCreditAsync(ByVal CompanyID As Short, ByVal CreditedValue As Double, ByVal CreditedBy As String)
            ' Forwards Nothing as userState. The completed event args will then carry no caller
            ' state to tell overlapping calls apart.
            Me.UpdateSMSCreditAsync(CompanyID, CreditedValue, CreditedBy, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateSMSCreditAsync(ByVal CompanyID As Short, ByVal CreditedValue As Double, ByVal CreditedBy As String, ByVal userState As Object)
            ' The delegate is created on first use and reused for every later async call on this
            ' proxy instance, so repeated calls do not allocate a new delegate each time.
            If (Me._operationCallback01 Is Nothing) Then
                Me._operationCallback01 = AddressOf Me.OnUpdateSmsCreditCompleted
            End If
            ' InvokeAsync returns at once. When the call finishes, the base class runs the cached
            ' callback and passes an InvokeCompletedEventArgs as the single object argument.
            ' userState is also the key CancelAsync uses to find a pending call.
            Me.InvokeAsync("UpdateSMSCredit", New Object() {CompanyID, CreditedValue, CreditedBy}, Me._operationCallback01, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished async UpdateSMSCredit call. It converts the base-class completion
        ''' data into this operation's typed event args.
        ''' </summary>
        Private Sub OnUpdateSmsCreditCompleted(ByVal arg As Object)
            ' UpdateSMSCreditCompletedEvent is the hidden backing field Visual Basic creates for
            ' the event. When it is Nothing, nobody is subscribed, so the cast and the args object
            ' are skipped.
            If (Not (Me.UpdateSMSCreditCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged. A failed or
                ' cancelled call still raises the event, and the handler must inspect Error and
                ' Cancelled before it reads the result.
                RaiseEvent UpdateSMSCreditCompleted(Me, New UpdateSMSCreditCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/newgetReportDateWise", RequestElementName:="newgetReportDateWise", RequestNamespace:="http://tempuri.org/", ResponseElementName:="newgetReportDateWiseResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getReportDateWise(ByVal CompanyID As Double, ByVal Fromdate As Double, ByVal Todate As Double, ByVal Place As Short) As <System.Xml.Serialization.XmlElementAttribute("newgetReportDateWiseResult")> String
            ' This overload has no MessageName, so the name passed to Invoke is the method name
            ' itself. On the wire, its SOAP action and request element are newgetReportDateWise,
            ' not getReportDateWise.
            Dim results() As Object = Me.Invoke("getReportDateWise", New Object() {CompanyID, Fromdate, Todate, Place})
            ' The report comes back as a single string. Any structure inside it is for the caller
            ' to interpret.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getReportDateWiseAsync(ByVal CompanyID As Double, ByVal Fromdate As Double, ByVal Todate As Double, ByVal Place As Short)
            ' Short form with no caller state. It delegates to the five-argument overload so the
            ' callback setup lives in one place.
            Me.getReportDateWiseAsync(CompanyID, Fromdate, Todate, Place, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getReportDateWiseAsync(ByVal CompanyID As Double, ByVal Fromdate As Double, ByVal Todate As Double, ByVal Place As Short, ByVal userState As Object)
            ' This field is separate from the one the three-argument overload uses. Each overload
            ' therefore raises its own event.
            If (Me._getReportDateWiseCallback Is Nothing) Then
                Me._getReportDateWiseCallback = AddressOf Me.OnGetReportDateWiseCompleted
            End If
            ' The name getReportDateWise passed here selects the four-parameter overload. The
            ' three-parameter one is reached only through the name getReportDateWise1.
            Me.InvokeAsync("getReportDateWise", New Object() {CompanyID, Fromdate, Todate, Place}, Me._getReportDateWiseCallback, userState)
        End Sub
        
        Private Sub OnGetReportDateWiseCompleted(ByVal arg As Object)
            ' Skips the work when no handler is attached to getReportDateWiseCompleted.
            If (Not (Me.getReportDateWiseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the event with the four-parameter overload's event args type. A
                ' subscriber to getReportDateWise1Completed does not see these results.
                RaiseEvent getReportDateWiseCompleted(Me, New getReportDateWiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.WebMethodAttribute(MessageName:="getReportDateWise1"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getReportDateWise", RequestElementName:="getReportDateWise", RequestNamespace:="http://tempuri.org/", ResponseElementName:="getReportDateWiseResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getReportDateWise(ByVal CompanyID As Double, ByVal Fromdate As Double, ByVal Todate As Double) As <System.Xml.Serialization.XmlElementAttribute("getReportDateWiseResult")> String
            ' Invoke is called with the MessageName getReportDateWise1, not with the method name.
            ' This lets the base class tell this three-parameter overload from the four-parameter
            ' one, although both share the name getReportDateWise. On the wire, though, this
            ' overload's element is plain getReportDateWise, while the four-parameter one uses
            ' newgetReportDateWise.
            Dim results() As Object = Me.Invoke("getReportDateWise1", New Object() {CompanyID, Fromdate, Todate})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getReportDateWise1Async(ByVal CompanyID As Double, ByVal Fromdate As Double, ByVal Todate As Double)
            ' The async entry point carries the 1 suffix because a Visual Basic overload cannot
            ' differ from getReportDateWiseAsync only by its call target. This name tracks the
            ' MessageName.
            Me.getReportDateWise1Async(CompanyID, Fromdate, Todate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getReportDateWise1Async(ByVal CompanyID As Double, ByVal Fromdate As Double, ByVal Todate As Double, ByVal userState As Object)
            ' Lazily caches the delegate for the three-parameter date report so repeated calls
            ' reuse it.
            If (Me._getReportDateWise1Callback Is Nothing) Then
                Me._getReportDateWise1Callback = AddressOf Me.OnGetReportDateWise1Completed
            End If
            ' The message name getReportDateWise1 and the three-element array must stay in step
            ' with the attributes on the synchronous overload.
            Me.InvokeAsync("getReportDateWise1", New Object() {CompanyID, Fromdate, Todate}, Me._getReportDateWise1Callback, userState)
        End Sub
        
        Private Sub OnGetReportDateWise1Completed(ByVal arg As Object)
            If (Not (Me.getReportDateWise1CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getReportDateWise1Completed(Me, New getReportDateWise1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/newgetReportMobileNumberwise", RequestElementName:="newgetReportMobileNumberwise", RequestNamespace:="http://tempuri.org/", ResponseElementName:="newgetReportMobileNumberwiseResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getReportMobileNumberwise(ByVal CompanyID As Double, ByVal MobileNumber As String, ByVal Place As Short) As <System.Xml.Serialization.XmlElementAttribute("newgetReportMobileNumberwiseResult")> String
            ' Sends the three-parameter form, whose wire element is newgetReportMobileNumberwise.
            ' MobileNumber goes as a string, so leading zeros or a plus sign are kept as given.
            Dim results() As Object = Me.Invoke("getReportMobileNumberwise", New Object() {CompanyID, MobileNumber, Place})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getReportMobileNumberwiseAsync(ByVal CompanyID As Double, ByVal MobileNumber As String, ByVal Place As Short)
            Me.getReportMobileNumberwiseAsync(CompanyID, MobileNumber, Place, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getReportMobileNumberwiseAsync(ByVal CompanyID As Double, ByVal MobileNumber As String, ByVal Place As Short, ByVal userState As Object)
            If (Me._getReportMobileNumberwiseCallback Is Nothing) Then
                Me._getReportMobileNumberwiseCallback = AddressOf Me.OnGetReportMobileNumberwiseCompleted
            End If
            ' Same name and argument order as the synchronous call above. If either one changes,
            ' both must change together.
            Me.InvokeAsync("getReportMobileNumberwise", New Object() {CompanyID, MobileNumber, Place}, Me._getReportMobileNumberwiseCallback, userState)
        End Sub
        
        Private Sub OnGetReportMobileNumberwiseCompleted(ByVal arg As Object)
            ' Raises getReportMobileNumberwiseCompleted only when it has a handler. The
            ' two-parameter overload reports through its own event.
            If (Not (Me.getReportMobileNumberwiseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getReportMobileNumberwiseCompleted(Me, New getReportMobileNumberwiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.WebMethodAttribute(MessageName:="getReportMobileNumberwise1"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/oldgetReportMobileNumberwise", RequestElementName:="oldgetReportMobileNumberwise", RequestNamespace:="http://tempuri.org/", ResponseElementName:="oldgetReportMobileNumberwiseResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getReportMobileNumberwise(ByVal CompanyID As Double, ByVal MobileNumber As String) As <System.Xml.Serialization.XmlElementAttribute("oldgetReportMobileNumberwiseResult")> String
            ' The MessageName getReportMobileNumberwise1 selects this two-parameter overload. Its
            ' wire element is oldgetReportMobileNumberwise, so the 1 suffix maps to the old prefix
            ' here, not to the plain name as it does for the date report.
            Dim results() As Object = Me.Invoke("getReportMobileNumberwise1", New Object() {CompanyID, MobileNumber})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getReportMobileNumberwise1Async(ByVal CompanyID As Double, ByVal MobileNumber As String)
            Me.getReportMobileNumberwise1Async(CompanyID, MobileNumber, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getReportMobileNumberwise1Async(ByVal CompanyID As Double, ByVal MobileNumber As String, ByVal userState As Object)
            If (Me._getReportMobileNumberwise1Callback Is Nothing) Then
                Me._getReportMobileNumberwise1Callback = AddressOf Me.OnGetReportMobileNumberwise1Completed
            End If
            ' Uses the two-element argument array. Adding Place here would not match the metadata
            ' registered under getReportMobileNumberwise1.
            Me.InvokeAsync("getReportMobileNumberwise1", New Object() {CompanyID, MobileNumber}, Me._getReportMobileNumberwise1Callback, userState)
        End Sub
        
        Private Sub OnGetReportMobileNumberwise1Completed(ByVal arg As Object)
            If (Not (Me.getReportMobileNumberwise1CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getReportMobileNumberwise1Completed(Me, New getReportMobileNumberwise1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/newgetReportTextwise", RequestElementName:="newgetReportTextwise", RequestNamespace:="http://tempuri.org/", ResponseElementName:="newgetReportTextwiseResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getReportTextwise(ByVal CompanyID As Double, ByVal Text As String, ByVal Place As Short) As <System.Xml.Serialization.XmlElementAttribute("newgetReportTextwiseResult")> String
            ' Same shape as the mobile-number query, but with free text as the search value. The
            ' wire element is newgetReportTextwise.
            Dim results() As Object = Me.Invoke("getReportTextwise", New Object() {CompanyID, Text, Place})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getReportTextwiseAsync(ByVal CompanyID As Double, ByVal Text As String, ByVal Place As Short)
            Me.getReportTextwiseAsync(CompanyID, Text, Place, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getReportTextwiseAsync(ByVal CompanyID As Double, ByVal Text As String, ByVal Place As Short, ByVal userState As Object)
            If (Me._getReportTextwiseCallback Is Nothing) Then
                Me._getReportTextwiseCallback = AddressOf Me.OnGetReportTextwiseCompleted
            End If
            ' Text is sent as given in the SOAP body. Any XML escaping is left to the serializer.
            Me.InvokeAsync("getReportTextwise", New Object() {CompanyID, Text, Place}, Me._getReportTextwiseCallback, userState)
        End Sub
        
        Private Sub OnGetReportTextwiseCompleted(ByVal arg As Object)
            If (Not (Me.getReportTextwiseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getReportTextwiseCompleted(Me, New getReportTextwiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/oldgetReportTextwise", RequestElementName:="oldgetReportTextwise", RequestNamespace:="http://tempuri.org/", ResponseElementName:="oldgetReportTextwiseResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.WebMethodAttribute(MessageName:="getReportTextwise1")>  _
        Public Function getReportTextwise(ByVal CompanyID As Double, ByVal Text As String) As <System.Xml.Serialization.XmlElementAttribute("oldgetReportTextwiseResult")> String
            ' The MessageName getReportTextwise1 maps to the wire element oldgetReportTextwise. On
            ' this overload the attributes are listed in the reverse order from the date report's,
            ' which has no effect on how they apply.
            Dim results() As Object = Me.Invoke("getReportTextwise1", New Object() {CompanyID, Text})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getReportTextwise1Async(ByVal CompanyID As Double, ByVal Text As String)
            Me.getReportTextwise1Async(CompanyID, Text, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getReportTextwise1Async(ByVal CompanyID As Double, ByVal Text As String, ByVal userState As Object)
            If (Me._getReportTextwise1Callback Is Nothing) Then
                Me._getReportTextwise1Callback = AddressOf Me.OnGetReportTextwise1Completed
            End If
            ' The two-parameter text report runs async through its own cached delegate and its own
            ' event.
            Me.InvokeAsync("getReportTextwise1", New Object() {CompanyID, Text}, Me._getReportTextwise1Callback, userState)
        End Sub
        
        Private Sub OnGetReportTextwise1Completed(ByVal arg As Object)
            If (Not (Me.getReportTextwise1CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getReportTextwise1Completed(Me, New getReportTextwise1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/newgetReportNamewise", RequestElementName:="newgetReportNamewise", RequestNamespace:="http://tempuri.org/", ResponseElementName:="newgetReportNamewiseResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getReportNameWise(ByVal CompanyID As Double, ByVal Name As String, ByVal Place As Short) As <System.Xml.Serialization.XmlElementAttribute("newgetReportNamewiseResult")> String
            ' Name-based query whose wire element is newgetReportNamewise. Note the lower-case w
            ' on the wire and the upper-case W in the client method name.
            Dim results() As Object = Me.Invoke("getReportNameWise", New Object() {CompanyID, Name, Place})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getReportNameWiseAsync(ByVal CompanyID As Double, ByVal Name As String, ByVal Place As Short)
            Me.getReportNameWiseAsync(CompanyID, Name, Place, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getReportNameWiseAsync(ByVal CompanyID As Double, ByVal Name As String, ByVal Place As Short, ByVal userState As Object)
            If (Me._getReportNameWiseCallback Is Nothing) Then
                Me._getReportNameWiseCallback = AddressOf Me.OnGetReportNameWiseCompleted
            End If
            ' The name passed here must stay getReportNameWise with an upper-case W, because it is
            ' matched against the client method name, not the wire element.
            Me.InvokeAsync("getReportNameWise", New Object() {CompanyID, Name, Place}, Me._getReportNameWiseCallback, userState)
        End Sub
        
        Private Sub OnGetReportNameWiseCompleted(ByVal arg As Object)
            If (Not (Me.getReportNameWiseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getReportNameWiseCompleted(Me, New getReportNameWiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/oldgetReportNamewise", RequestElementName:="oldgetReportNamewise", RequestNamespace:="http://tempuri.org/", ResponseElementName:="oldgetReportNamewiseResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.WebMethodAttribute(MessageName:="getReportNameWise1")>  _
        Public Function getReportNameWise(ByVal CompanyID As Double, ByVal Name As String) As <System.Xml.Serialization.XmlElementAttribute("oldgetReportNamewiseResult")> String
            ' The MessageName getReportNameWise1 selects the two-parameter form. Its wire element
            ' is oldgetReportNamewise.
            Dim results() As Object = Me.Invoke("getReportNameWise1", New Object() {CompanyID, Name})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getReportNameWise1Async(ByVal CompanyID As Double, ByVal Name As String)
            Me.getReportNameWise1Async(CompanyID, Name, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getReportNameWise1Async(ByVal CompanyID As Double, ByVal Name As String, ByVal userState As Object)
            If (Me._getReportNameWise1Callback Is Nothing) Then
                Me._getReportNameWise1Callback = AddressOf Me.OnGetReportNameWise1Completed
            End If
            ' The two-element array matches the parameters of the getReportNameWise1 metadata.
            Me.InvokeAsync("getReportNameWise1", New Object() {CompanyID, Name}, Me._getReportNameWise1Callback, userState)
        End Sub
        
        Private Sub OnGetReportNameWise1Completed(ByVal arg As Object)
            If (Not (Me.getReportNameWise1CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getReportNameWise1Completed(Me, New getReportNameWise1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IsValidUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsValidUser(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String) As Double
            ' Sends the company ID and the admin credentials in the SOAP body. Whatever protection
            ' they get in transit depends on the Url the proxy is set to.
            Dim results() As Object = Me.Invoke("IsValidUser", New Object() {CompanyID, AdminUserName, AdminPassword})
            ' The reply is a Double, not a Boolean. The caller must interpret the number the
            ' service returns.
            Return CType(results(0),Double)
        End Function
        
        '''<remarks/>
        Public Overloads Sub IsValidUserAsync(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String)
            ' Short async form with no caller state. It forwards to the four-argument overload.
            Me.IsValidUserAsync(CompanyID, AdminUserName, AdminPassword, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub IsValidUserAsync(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String, ByVal userState As Object)
            ' Creates the IsValidUser completion delegate once per proxy instance.
            If (Me._isValidUserCallback Is Nothing) Then
                Me._isValidUserCallback = AddressOf Me.OnIsValidUserCompleted
            End If
            ' The username and password ride in the argument array and are serialized with the
            ' request like any other argument.
            Me.InvokeAsync("IsValidUser", New Object() {CompanyID, AdminUserName, AdminPassword}, Me._isValidUserCallback, userState)
        End Sub
        
        Private Sub OnIsValidUserCompleted(ByVal arg As Object)
            If (Not (Me.IsValidUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the raw numeric reply through the typed args, together with
                ' any Error and the Cancelled flag.
                RaiseEvent IsValidUserCompleted(Me, New IsValidUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IsValidUserDVAT", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsValidUserDVAT(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String) As Double
            ' Same parameter list and Double reply as IsValidUser, but sent under its own message
            ' name, IsValidUserDVAT.
            Dim results() As Object = Me.Invoke("IsValidUserDVAT", New Object() {CompanyID, AdminUserName, AdminPassword})
            ' Takes element 0 of the reply and casts it to Double, as IsValidUser does.
            Return CType(results(0),Double)
        End Function
        
        '''<remarks/>
        Public Overloads Sub IsValidUserDVATAsync(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String)
            ' Forwards with a Nothing userState to the overload that takes caller state.
            Me.IsValidUserDVATAsync(CompanyID, AdminUserName, AdminPassword, Nothing)
        End Sub
        
    End Class
    
End Namespace
