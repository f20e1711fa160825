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
        ''' The SoapHeader attribute names the AuthHeaderValue member, and whatever that member
        ''' holds when the call starts is serialized into the SOAP header of the request. With
        ''' Literal use and Wrapped style, each argument becomes a child element named after its
        ''' parameter. Renaming a parameter here therefore changes the XML the service receives,
        ''' even though callers compile unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActivateSMSServiceDealer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateSMSServiceDealer(ByVal ContactName As String, ByVal CompanyName As String, ByVal Address As String, ByVal City As String, ByVal State As String, ByVal PinCode As String, ByVal Ph1 As String, ByVal Ph2 As String, ByVal Mobile As String, ByVal Email As String, ByVal ProductFrom As String, ByVal CDKey1 As String, ByVal CDKey2 As String, ByVal CDKey3 As String) As Integer
            ' Invoke looks this method up by the name passed as a string, so the string must match
            ' the method name exactly. The array must list arguments in signature order, because
            ' all fourteen values are matched to parameters by position, not by name. The call
            ' blocks the calling thread until the response arrives, so on a form it freezes the
            ' UI. A server fault surfaces as SoapException and a transport failure as
            ' WebException.
            Dim results() As Object = Me.Invoke("ActivateSMSServiceDealer", New Object() {ContactName, CompanyName, Address, City, State, PinCode, Ph1, Ph2, Mobile, Email, ProductFrom, CDKey1, CDKey2, CDKey3})
            ' Element zero of the results array holds the return value. With Option Strict Off,
            ' this conversion is checked only at run time.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState, so the completed event cannot tell this call
        ''' apart from other pending ActivateSMSServiceDealer calls.
        ''' </summary>
        Public Overloads Sub ActivateSMSServiceDealerAsync(ByVal ContactName As String, ByVal CompanyName As String, ByVal Address As String, ByVal City As String, ByVal State As String, ByVal PinCode As String, ByVal Ph1 As String, ByVal Ph2 As String, ByVal Mobile As String, ByVal Email As String, ByVal ProductFrom As String, ByVal CDKey1 As String, ByVal CDKey2 As String, ByVal CDKey3 As String)
            ' Forwarding to the longer overload keeps the request-building code in one
            ' asynchronous method, so a change to the argument list only has to be made there and
            ' in the blocking method. Because the state object here is Nothing, the completed
            ' event cannot tell which of several overlapping calls it belongs to.
            Me.ActivateSMSServiceDealerAsync(ContactName, CompanyName, Address, City, State, PinCode, Ph1, Ph2, Mobile, Email, ProductFrom, CDKey1, CDKey2, CDKey3, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is never sent to the service. It stays on the client and comes back with the
        ''' completion. Passing a distinct object for each call, such as the record that started it,
        ''' lets one shared handler route each Integer result to the right place.
        ''' </summary>
        Public Overloads Sub ActivateSMSServiceDealerAsync(ByVal ContactName As String, ByVal CompanyName As String, ByVal Address As String, ByVal City As String, ByVal State As String, ByVal PinCode As String, ByVal Ph1 As String, ByVal Ph2 As String, ByVal Mobile As String, ByVal Email As String, ByVal ProductFrom As String, ByVal CDKey1 As String, ByVal CDKey2 As String, ByVal CDKey3 As String, ByVal userState As Object)
            ' The callback delegate is created on first use and kept in the field, so every later
            ' async call for this operation reuses the same delegate.
            If (Me.ActivateSMSServiceDealerOperationCompleted Is Nothing) Then
                ' The field belongs to this Service1 instance. Each proxy object builds its own
                ' delegate once, on its first asynchronous ActivateSMSServiceDealer call, and a
                ' second proxy object starts again from Nothing.
                Me.ActivateSMSServiceDealerOperationCompleted = AddressOf Me.OnActivateSMSServiceDealerOperationCompleted
            End If
            ' This returns at once. The completion is posted back to the synchronization context
            ' that was current when InvokeAsync was called, so a call started on the UI thread
            ' raises its completed event on that thread. userState comes back unchanged in the
            ' event's UserState and is the key that CancelAsync accepts.
            Me.InvokeAsync("ActivateSMSServiceDealer", New Object() {ContactName, CompanyName, Address, City, State, PinCode, Ph1, Ph2, Mobile, Email, ProductFrom, CDKey1, CDKey2, CDKey3}, Me.ActivateSMSServiceDealerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync hands this callback an InvokeCompletedEventArgs, which is why the cast below
        ''' holds.
        ''' </summary>
        Private Sub OnActivateSMSServiceDealerOperationCompleted(ByVal arg As Object)
            ' The hidden ActivateSMSServiceDealerCompletedEvent field is Nothing when no handler
            ' is attached. In that case the result, including any error, is dropped without
            ' notice.
            If (Not (Me.ActivateSMSServiceDealerCompletedEvent) Is Nothing) Then
                ' The whole Results array is passed on, not element zero. This callback therefore
                ' never converts the Integer itself, and that work, along with any failure in it,
                ' is left to whatever reads the result from the event arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors and cancellation are not thrown here. They travel in the Error and
                ' Cancelled values of the event arguments, so a handler has to check them before
                ' it uses the result.
                RaiseEvent ActivateSMSServiceDealerCompleted(Me, New ActivateSMSServiceDealerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' test11 uses the same header and Literal, Wrapped settings as ActivateSMSServiceDealer,
        ''' so the current AuthHeaderValue is sent even though test11 takes no arguments. Invoke
        ''' finds this method by the name it is given and then reads this attribute for the action
        ''' and the namespaces, so the attribute and the Invoke string have to be changed together.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/test11", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function test11() As String
            ' New Object(-1) {} is an empty array, because an upper bound of -1 means zero
            ' elements. That matches an operation with no parameters.
            Dim results() As Object = Me.Invoke("test11", New Object(-1) {})
            ' A Nothing result stays Nothing through this CType and is not turned into an empty
            ' string. Callers that call string methods on the value must test for Nothing first.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This is the zero-argument entry point for the asynchronous form, and it behaves the same
        ''' as calling the next overload with Nothing.
        ''' </summary>
        Public Overloads Sub test11Async()
            ' With Nothing as state, overlapping test11 calls started through this overload all
            ' report Nothing in UserState and cannot be told apart in the handler.
            Me.test11Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' Use this overload when several test11 calls may overlap. Each call needs its own
        ''' userState so that the completions can be told apart and cancelled one at a time.
        ''' </summary>
        Public Overloads Sub test11Async(ByVal userState As Object)
            If (Me.test11OperationCompleted Is Nothing) Then
                ' This is the same once-per-instance delegate cache as the other operations use.
                ' test11 has its own field, so the callbacks of different operations never mix.
                Me.test11OperationCompleted = AddressOf Me.Ontest11OperationCompleted
            End If
            ' No parameters are sent, but the request still carries the AuthHeaderValue header,
            ' because InvokeAsync reads the attributes of the method named test11 just as Invoke
            ' does.
            Me.InvokeAsync("test11", New Object(-1) {}, Me.test11OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs through the synchronization context that was current when test11Async was
        ''' called. With no such context, it runs on a thread-pool thread, so a handler must not
        ''' assume it is on a UI thread.
        ''' </summary>
        Private Sub Ontest11OperationCompleted(ByVal arg As Object)
            ' If no handler is subscribed, the test11 response arriving here is discarded, and a
            ' fire-and-forget call never reports a failure.
            If (Not (Me.test11CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string is not unpacked here. The whole Results array travels inside
                ' test11CompletedEventArgs together with the error, the cancellation flag and the
                ' state.
                RaiseEvent test11Completed(Me, New test11CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CompanyID is a Double here, while testSMS and getSMSSenderName take it as Short. The
        ''' declared parameter type decides how the value is written into the request, so changing
        ''' either declaration changes the XML the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/setDNDSMSService", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function setDNDSMSService(ByVal CompanyID As Double, ByVal UserName As String) As Boolean
            ' CompanyID is boxed into the Object array as a Double, and UserName goes in as a
            ' string reference, which may be Nothing.
            Dim results() As Object = Me.Invoke("setDNDSMSService", New Object() {CompanyID, UserName})
            ' Converting an Object that is Nothing to Boolean gives False. A response that carries
            ' no value therefore looks exactly like a service that answered False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub setDNDSMSServiceAsync(ByVal CompanyID As Double, ByVal UserName As String)
            ' This passes Nothing as userState, so the completed event reports Nothing in
            ' UserState for this call.
            Me.setDNDSMSServiceAsync(CompanyID, UserName, Nothing)
        End Sub
        
        ''' <summary>
        ''' CompanyID and UserName must go into the array in the same order as in setDNDSMSService,
        ''' so that the asynchronous and blocking paths send identical requests.
        ''' </summary>
        Public Overloads Sub setDNDSMSServiceAsync(ByVal CompanyID As Double, ByVal UserName As String, ByVal userState As Object)
            If (Me.setDNDSMSServiceOperationCompleted Is Nothing) Then
                ' The callback is cached the same way as for the other operations, in a field used
                ' only by setDNDSMSService.
                Me.setDNDSMSServiceOperationCompleted = AddressOf Me.OnsetDNDSMSServiceOperationCompleted
            End If
            ' The two values are sent in the order CompanyID, UserName. Reordering the array would
            ' pair each value with the other parameter's element.
            Me.InvokeAsync("setDNDSMSService", New Object() {CompanyID, UserName}, Me.setDNDSMSServiceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The set and remove DND operations raise separate events. A handler that needs both
        ''' outcomes must subscribe to both events.
        ''' </summary>
        Private Sub OnsetDNDSMSServiceOperationCompleted(ByVal arg As Object)
            If (Not (Me.setDNDSMSServiceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean stays inside Results. The event arguments carry it together with the
                ' error and the state of this particular setDNDSMSService call.
                RaiseEvent setDNDSMSServiceCompleted(Me, New setDNDSMSServiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' removeDNDSMSService shares its header, binding and parameter list with setDNDSMSService.
        ''' Only the action named in this attribute and the Invoke string differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/removeDNDSMSService", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function removeDNDSMSService(ByVal CompanyID As Double, ByVal UserName As String) As Boolean
            ' This takes the same arguments as setDNDSMSService. Only the action name passed to
            ' Invoke decides which of the two the service runs.
            Dim results() As Object = Me.Invoke("removeDNDSMSService", New Object() {CompanyID, UserName})
            ' As with setDNDSMSService, a Nothing value converts to False. A False result alone
            ' does not show whether the removal was refused or whether no value came back.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub removeDNDSMSServiceAsync(ByVal CompanyID As Double, ByVal UserName As String)
            ' The removeDNDSMSServiceCompleted handler sees Nothing in UserState for calls made
            ' through this overload.
            Me.removeDNDSMSServiceAsync(CompanyID, UserName, Nothing)
        End Sub
        
        ''' <summary>
        ''' The result is only a Boolean, so a userState that carries the CompanyID is the way a
        ''' handler can learn which company a removal result refers to.
        ''' </summary>
        Public Overloads Sub removeDNDSMSServiceAsync(ByVal CompanyID As Double, ByVal UserName As String, ByVal userState As Object)
            If (Me.removeDNDSMSServiceOperationCompleted Is Nothing) Then
                ' This cache is separate from the one for setDNDSMSService, so starting a removal
                ' never replaces the set callback.
                Me.removeDNDSMSServiceOperationCompleted = AddressOf Me.OnremoveDNDSMSServiceOperationCompleted
            End If
            ' The two-element array has the same shape as the one for the set operation. The
            ' action string alone selects removal.
            Me.InvokeAsync("removeDNDSMSService", New Object() {CompanyID, UserName}, Me.removeDNDSMSServiceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This mirrors OnsetDNDSMSServiceOperationCompleted but raises
        ''' removeDNDSMSServiceCompleted.
        ''' </summary>
        Private Sub OnremoveDNDSMSServiceOperationCompleted(ByVal arg As Object)
            If (Not (Me.removeDNDSMSServiceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent removeDNDSMSServiceCompleted(Me, New removeDNDSMSServiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The operation takes no parameters, but the AuthHeaderValue header is still attached. The
        ''' listing therefore depends on what that member holds when the call starts.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getAllDNDActivatedCompany", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getAllDNDActivatedCompany() As DataSet
            ' An empty array is passed because the operation has no parameters. Passing any
            ' element would not match the signature.
            Dim results() As Object = Me.Invoke("getAllDNDActivatedCompany", New Object(-1) {})
            ' CType passes Nothing through for a reference type, so a Nothing DataSet reaches the
            ' caller unchanged. A result of any other type raises InvalidCastException here.
            Return CType(results(0),DataSet)
        End Function
        
        Public Overloads Sub getAllDNDActivatedCompanyAsync()
            ' This passes Nothing as the state, so overlapping listing requests cannot be told
            ' apart in the handler.
            Me.getAllDNDActivatedCompanyAsync(Nothing)
        End Sub
        
        Public Overloads Sub getAllDNDActivatedCompanyAsync(ByVal userState As Object)
            ' The delegate is created only while the field is Nothing, so repeated listing
            ' requests reuse one callback.
            If (Me.getAllDNDActivatedCompanyOperationCompleted Is Nothing) Then
                Me.getAllDNDActivatedCompanyOperationCompleted = AddressOf Me.OngetAllDNDActivatedCompanyOperationCompleted
            End If
            ' The parameter array is empty here too, matching the blocking method.
            Me.InvokeAsync("getAllDNDActivatedCompany", New Object(-1) {}, Me.getAllDNDActivatedCompanyOperationCompleted, userState)
        End Sub
        
        Private Sub OngetAllDNDActivatedCompanyOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the DataSet is dropped here after it has already been
            ' downloaded and deserialized.
            If (Not (Me.getAllDNDActivatedCompanyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet is not extracted here. It stays in Results, alongside any error that
                ' the handler must check first.
                RaiseEvent getAllDNDActivatedCompanyCompleted(Me, New getAllDNDActivatedCompanyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CheckLastRegistration sends both keys with the AuthHeaderValue header, under the same
        ''' Literal, Wrapped settings as the other checks.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckLastRegistration", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckLastRegistration(ByVal CdKey As String, ByVal RegKey As String) As Boolean
            ' CdKey and RegKey are both strings, so the compiler cannot catch a swap. Swapping the
            ' array entries would send each key under the other's element name.
            Dim results() As Object = Me.Invoke("CheckLastRegistration", New Object() {CdKey, RegKey})
            ' A Nothing value converts to False, so a missing value reads the same as a failed
            ' check.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CheckLastRegistrationAsync(ByVal CdKey As String, ByVal RegKey As String)
            ' This passes Nothing as userState, so the handler cannot tell which key pair a result
            ' belongs to.
            Me.CheckLastRegistrationAsync(CdKey, RegKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Both arguments are strings, so this overload must keep the CdKey, RegKey order used by
        ''' the blocking method. A swap here would compile and go unnoticed.
        ''' </summary>
        Public Overloads Sub CheckLastRegistrationAsync(ByVal CdKey As String, ByVal RegKey As String, ByVal userState As Object)
            If (Me.CheckLastRegistrationOperationCompleted Is Nothing) Then
                Me.CheckLastRegistrationOperationCompleted = AddressOf Me.OnCheckLastRegistrationOperationCompleted
            End If
            ' The array order must match the signature, because the keys are matched to request
            ' elements by position.
            Me.InvokeAsync("CheckLastRegistration", New Object() {CdKey, RegKey}, Me.CheckLastRegistrationOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckLastRegistrationOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to CheckLastRegistrationCompleted, the result of the check is
            ' lost.
            If (Not (Me.CheckLastRegistrationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean stays inside Results, and UserState comes back as it was passed in.
                RaiseEvent CheckLastRegistrationCompleted(Me, New CheckLastRegistrationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CheckCDKey checks a single key. Its parameter is named CdKey, the same as in
        ''' CheckLastRegistration, so both requests use the same element name for the key.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckCDKey", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckCDKey(ByVal CdKey As String) As Boolean
            ' The array has one element. A Nothing CdKey still occupies position zero, so the
            ' count always matches the single parameter.
            Dim results() As Object = Me.Invoke("CheckCDKey", New Object() {CdKey})
            ' A Nothing value converts to False here as well, so False also covers a reply that
            ' carried no value.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CheckCDKeyAsync(ByVal CdKey As String)
            ' This passes Nothing as the state, so the check result cannot be traced back to its
            ' key from UserState.
            Me.CheckCDKeyAsync(CdKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Pass the key itself as userState when several checks run at once, so that each Boolean
        ''' can be matched to its key.
        ''' </summary>
        Public Overloads Sub CheckCDKeyAsync(ByVal CdKey As String, ByVal userState As Object)
            If (Me.CheckCDKeyOperationCompleted Is Nothing) Then
                Me.CheckCDKeyOperationCompleted = AddressOf Me.OnCheckCDKeyOperationCompleted
            End If
            ' The key is sent in a one-element array, the same as in the blocking form.
            Me.InvokeAsync("CheckCDKey", New Object() {CdKey}, Me.CheckCDKeyOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckCDKeyOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the outcome of the key check is silently dropped.
            If (Not (Me.CheckCDKeyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments receive the full Results array, not the converted Boolean.
                RaiseEvent CheckCDKeyCompleted(Me, New CheckCDKeyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation has no SoapHeader attribute, so the AuthHeaderValue member is not
        ''' attached to its request, unlike every other operation in this class. Adding or removing
        ''' that attribute changes what the service receives for this call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/testSMS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function testSMS(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String) As String
            ' The seven values are matched to parameters by position. MobileDetail, TextMsg,
            ' sender, RelianceSenderNo and Salutation are all strings, so an out-of-order entry
            ' still compiles.
            Dim results() As Object = Me.Invoke("testSMS", New Object() {CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation})
            ' A Nothing result passes through unchanged, so callers should not assume that testSMS
            ' always returns text.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This takes the same seven parameters, in the same order as testSMS, and forwards them
        ''' with Nothing as the state.
        ''' </summary>
        Public Overloads Sub testSMSAsync(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String)
            Me.testSMSAsync(CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation, Nothing)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync looks up testSMS by name and reads that method's attributes. This
        ''' asynchronous call therefore also goes out without the AuthHeaderValue header, and no
        ''' attribute placed on the Async method affects that.
        ''' </summary>
        Public Overloads Sub testSMSAsync(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String, ByVal userState As Object)
            If (Me.testSMSOperationCompleted Is Nothing) Then
                Me.testSMSOperationCompleted = AddressOf Me.OntestSMSOperationCompleted
            End If
            ' The order CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo,
            ' Salutation must match testSMS exactly, because the values are matched to parameters
            ' by position.
            Me.InvokeAsync("testSMS", New Object() {CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation}, Me.testSMSOperationCompleted, userState)
        End Sub
        
        Private Sub OntestSMSOperationCompleted(ByVal arg As Object)
            ' Without a testSMSCompleted handler, the returned string and any error are both
            ' dropped.
            If (Not (Me.testSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is returned unchanged, so any state passed to testSMSAsync identifies
                ' the message in the handler.
                RaiseEvent testSMSCompleted(Me, New testSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The result is a DomainDetails object that the serializer builds from the response. A
        ''' change in the response shape that the serializer cannot map shows up as an exception
        ''' from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getDomainDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDomainDetail(ByVal DomainName As String) As DomainDetails
            ' DomainName is the only element sent, alongside the AuthHeaderValue header.
            Dim results() As Object = Me.Invoke("getDomainDetail", New Object() {DomainName})
            ' A Nothing result passes through this CType unchanged, so callers of getDomainDetail
            ' must allow for a Nothing DomainDetails.
            Return CType(results(0),DomainDetails)
        End Function
        
        Public Overloads Sub getDomainDetailAsync(ByVal DomainName As String)
            ' This passes Nothing as the state. The handler then has to rely on the result alone
            ' to know which domain it describes.
            Me.getDomainDetailAsync(DomainName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Passing DomainName as userState lets a handler match each DomainDetails result to the
        ''' domain that was requested.
        ''' </summary>
        Public Overloads Sub getDomainDetailAsync(ByVal DomainName As String, ByVal userState As Object)
            If (Me.getDomainDetailOperationCompleted Is Nothing) Then
                Me.getDomainDetailOperationCompleted = AddressOf Me.OngetDomainDetailOperationCompleted
            End If
            ' The request is built the same way as in the blocking getDomainDetail.
            Me.InvokeAsync("getDomainDetail", New Object() {DomainName}, Me.getDomainDetailOperationCompleted, userState)
        End Sub
        
        Private Sub OngetDomainDetailOperationCompleted(ByVal arg As Object)
            ' If nobody subscribes to getDomainDetailCompleted, the deserialized DomainDetails is
            ' discarded.
            If (Not (Me.getDomainDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DomainDetails result stays in Results until a handler reads it.
                RaiseEvent getDomainDetailCompleted(Me, New getDomainDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getMan", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getMan(ByVal txt As String) As todo
            ' The txt string is the only argument and is sent by position.
            Dim results() As Object = Me.Invoke("getMan", New Object() {txt})
            ' A Nothing result passes through as Nothing. A result of another type raises
            ' InvalidCastException here rather than at the caller.
            Return CType(results(0),todo)
        End Function
        
        Public Overloads Sub getManAsync(ByVal txt As String)
            ' This passes Nothing as the state, like the other parameter-light overloads.
            Me.getManAsync(txt, Nothing)
        End Sub
        
        Public Overloads Sub getManAsync(ByVal txt As String, ByVal userState As Object)
            ' getMan has its own cached callback, separate from the one for getManNew.
            If (Me.getManOperationCompleted Is Nothing) Then
                Me.getManOperationCompleted = AddressOf Me.OngetManOperationCompleted
            End If
            ' The async path sends the same single txt element as the blocking call.
            Me.InvokeAsync("getMan", New Object() {txt}, Me.getManOperationCompleted, userState)
        End Sub
        
        Private Sub OngetManOperationCompleted(ByVal arg As Object)
            ' Results for getMan arrive only on getManCompleted, never on getManNewCompleted.
            If (Not (Me.getManCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getManCompleted(Me, New getManCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' getManNew has the same parameter and return type as getMan. Which operation the service
        ''' runs depends only on the action and the name passed to Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getManNew", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getManNew(ByVal txt As String) As todo
            ' Changing this string to getMan would silently call the other operation, because the
            ' argument array is identical.
            Dim results() As Object = Me.Invoke("getManNew", New Object() {txt})
            ' This follows the same conversion rules as getMan: Nothing passes through, and any
            ' other type throws.
            Return CType(results(0),todo)
        End Function
        
        Public Overloads Sub getManNewAsync(ByVal txt As String)
            Me.getManNewAsync(txt, Nothing)
        End Sub
        
        Public Overloads Sub getManNewAsync(ByVal txt As String, ByVal userState As Object)
            ' This cache is separate from the one for getMan, so both operations can be pending at
            ' once without sharing a callback.
            If (Me.getManNewOperationCompleted Is Nothing) Then
                Me.getManNewOperationCompleted = AddressOf Me.OngetManNewOperationCompleted
            End If
            ' The async request carries the same single txt element as the blocking getManNew
            ' call.
            Me.InvokeAsync("getManNew", New Object() {txt}, Me.getManNewOperationCompleted, userState)
        End Sub
        
        Private Sub OngetManNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.getManNewCompletedEvent) Is Nothing) Then
                ' The result is raised on getManNewCompleted, with Results, Error and Cancelled
                ' copied from invokeArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getManNewCompleted(Me, New getManNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CompanyID and Place are Short, so they must lie between -32768 and 32767. With Option
        ''' Strict Off, passing an Integer such as 40000 throws OverflowException at the call,
        ''' before any request is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSMSSenderName", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSMSSenderName(ByVal CompanyID As Short, ByVal Place As Short) As DataSet
            ' CompanyID and Place are both Short, so swapping them still compiles. The array must
            ' keep the order CompanyID, Place.
            Dim results() As Object = Me.Invoke("getSMSSenderName", New Object() {CompanyID, Place})
            ' A Nothing DataSet passes through to the caller unchanged.
            Return CType(results(0),DataSet)
        End Function
        
        Public Overloads Sub getSMSSenderNameAsync(ByVal CompanyID As Short, ByVal Place As Short)
            ' This passes Nothing as the state, so sender-name lookups for different companies
            ' cannot be told apart in the handler.
            Me.getSMSSenderNameAsync(CompanyID, Place, Nothing)
        End Sub
        
        Public Overloads Sub getSMSSenderNameAsync(ByVal CompanyID As Short, ByVal Place As Short, ByVal userState As Object)
            If (Me.getSMSSenderNameOperationCompleted Is Nothing) Then
                Me.getSMSSenderNameOperationCompleted = AddressOf Me.OngetSMSSenderNameOperationCompleted
            End If
            ' The async path sends the same two Short values in the same order as the blocking
            ' call.
            Me.InvokeAsync("getSMSSenderName", New Object() {CompanyID, Place}, Me.getSMSSenderNameOperationCompleted, userState)
        End Sub
        
        Private Sub OngetSMSSenderNameOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the sender-name DataSet is dropped.
            If (Not (Me.getSMSSenderNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSMSSenderNameCompleted(Me, New getSMSSenderNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' setSMSSenderName takes two strings followed by the same CompanyID and Place pair of
        ''' Short values that getSMSSenderName reads back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/setSMSSenderName", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function setSMSSenderName(ByVal SenderName As String, ByVal MobileNumber As String, ByVal CompanyID As Short, ByVal Place As Short) As Boolean
            ' SenderName and MobileNumber are both strings, and CompanyID and Place are both
            ' Short. Each pair can be swapped without a compile error, so the array order must
            ' stay SenderName, MobileNumber, CompanyID, Place.
            Dim results() As Object = Me.Invoke("setSMSSenderName", New Object() {SenderName, MobileNumber, CompanyID, Place})
            ' Nothing converts to False, so a reply that carries no value looks like a rejected
            ' update.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub setSMSSenderNameAsync(ByVal SenderName As String, ByVal MobileNumber As String, ByVal CompanyID As Short, ByVal Place As Short)
            ' This passes Nothing as the state for the update.
            Me.setSMSSenderNameAsync(SenderName, MobileNumber, CompanyID, Place, Nothing)
        End Sub
        
        Public Overloads Sub setSMSSenderNameAsync(ByVal SenderName As String, ByVal MobileNumber As String, ByVal CompanyID As Short, ByVal Place As Short, ByVal userState As Object)
            If (Me.setSMSSenderNameOperationCompleted Is Nothing) Then
                Me.setSMSSenderNameOperationCompleted = AddressOf Me.OnsetSMSSenderNameOperationCompleted
            End If
            ' The async path uses the same four-element order as the blocking setSMSSenderName.
            Me.InvokeAsync("setSMSSenderName", New Object() {SenderName, MobileNumber, CompanyID, Place}, Me.setSMSSenderNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnsetSMSSenderNameOperationCompleted(ByVal arg As Object)
            ' The update result is raised only if a handler is attached, and otherwise it is lost.
            If (Not (Me.setSMSSenderNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setSMSSenderNameCompleted(Me, New setSMSSenderNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SenderID is a Double, while CompanyID and Place are Short, matching the pair used by the
        ''' get and set sender-name operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteSMSSenderName", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteSMSSenderName(ByVal SenderID As Double, ByVal CompanyID As Short, ByVal Place As Short) As Boolean
            ' The order SenderID, CompanyID, Place must match the signature. CompanyID and Place
            ' share a type, so a swap between them would not be caught.
            Dim results() As Object = Me.Invoke("DeleteSMSSenderName", New Object() {SenderID, CompanyID, Place})
            ' A Nothing value converts to False, so a deletion with no reply value reads as a
            ' failure.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub DeleteSMSSenderNameAsync(ByVal SenderID As Double, ByVal CompanyID As Short, ByVal Place As Short)
            ' This passes Nothing as the state, so the handler cannot see which SenderID was
            ' deleted.
            Me.DeleteSMSSenderNameAsync(SenderID, CompanyID, Place, Nothing)
        End Sub
        
        ''' <summary>
        ''' Passing SenderID as userState lets a handler know which sender the Boolean result refers
        ''' to.
        ''' </summary>
        Public Overloads Sub DeleteSMSSenderNameAsync(ByVal SenderID As Double, ByVal CompanyID As Short, ByVal Place As Short, ByVal userState As Object)
            If (Me.DeleteSMSSenderNameOperationCompleted Is Nothing) Then
                Me.DeleteSMSSenderNameOperationCompleted = AddressOf Me.OnDeleteSMSSenderNameOperationCompleted
            End If
            ' The async request mirrors the three-element array of the blocking call.
            Me.InvokeAsync("DeleteSMSSenderName", New Object() {SenderID, CompanyID, Place}, Me.DeleteSMSSenderNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteSMSSenderNameOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the outcome of the deletion is dropped.
            If (Not (Me.DeleteSMSSenderNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteSMSSenderNameCompleted(Me, New DeleteSMSSenderNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Despite its name, getPayrollActivationDate is declared to return an Integer, not a date
        ''' type, and it takes a single CD key with the AuthHeaderValue header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPayrollActivationDate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPayrollActivationDate(ByVal CDKey As String) As Integer
            ' The response is converted straight to Integer, so whatever the service returns for
            ' this CD key must fit in 32 bits.
            Dim results() As Object = Me.Invoke("getPayrollActivationDate", New Object() {CDKey})
            ' A Nothing value converts to 0, so a result of 0 can mean either that the service
            ' returned zero or that no value came back.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub getPayrollActivationDateAsync(ByVal CDKey As String)
            ' This passes Nothing as the state, so overlapping activation queries cannot be told
            ' apart in the handler.
            Me.getPayrollActivationDateAsync(CDKey, Nothing)
        End Sub
        
        Public Overloads Sub getPayrollActivationDateAsync(ByVal CDKey As String, ByVal userState As Object)
            If (Me.getPayrollActivationDateOperationCompleted Is Nothing) Then
                Me.getPayrollActivationDateOperationCompleted = AddressOf Me.OngetPayrollActivationDateOperationCompleted
            End If
            ' The CDKey is sent as the only element, as in the blocking form.
            Me.InvokeAsync("getPayrollActivationDate", New Object() {CDKey}, Me.getPayrollActivationDateOperationCompleted, userState)
        End Sub
        
        Private Sub OngetPayrollActivationDateOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the Integer result is discarded.
            If (Not (Me.getPayrollActivationDateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getPayrollActivationDateCompleted(Me, New getPayrollActivationDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' getPayrollActiveModule takes the same single CDKey as getPayrollActivationDate but
        ''' returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPayrollActiveModule", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPayrollActiveModule(ByVal CDKey As String) As DataSet
            ' Like the other DataSet operations, this passes a Nothing result straight to the
            ' caller.
            Dim results() As Object = Me.Invoke("getPayrollActiveModule", New Object() {CDKey})
            Return CType(results(0),DataSet)
        End Function
        
        Public Overloads Sub getPayrollActiveModuleAsync(ByVal CDKey As String)
            ' This passes Nothing as the state for the module query.
            Me.getPayrollActiveModuleAsync(CDKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Passing the CDKey as userState lets a handler pair each DataSet with its key.
        ''' </summary>
        Public Overloads Sub getPayrollActiveModuleAsync(ByVal CDKey As String, ByVal userState As Object)
            If (Me.getPayrollActiveModuleOperationCompleted Is Nothing) Then
                Me.getPayrollActiveModuleOperationCompleted = AddressOf Me.OngetPayrollActiveModuleOperationCompleted
            End If
            ' The async request carries the same single CDKey element as the blocking call.
            Me.InvokeAsync("getPayrollActiveModule", New Object() {CDKey}, Me.getPayrollActiveModuleOperationCompleted, userState)
        End Sub
        
        Private Sub OngetPayrollActiveModuleOperationCompleted(ByVal arg As Object)
            ' If no getPayrollActiveModuleCompleted handler is attached, the DataSet and any error
            ' are dropped.
            If (Not (Me.getPayrollActiveModuleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet stays in Results inside the event arguments, next to Error and
                ' Cancelled, which the handler should check first.
                RaiseEvent getPayrollActiveModuleCompleted(Me, New getPayrollActiveModuleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
