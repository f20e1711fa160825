' Wraps remote SOAP operations on a web service so callers can invoke them like local methods,
' either blocking or event-based. Each operation follows one pattern. A synchronous function
' passes its arguments to the base class Invoke and casts the first result. An Async pair lazily
' creates a shared callback delegate and hands the call to InvokeAsync. A private completion
' handler turns the base-class result into a typed EventArgs and raises the matching Completed
' event. Operations marked with SoapHeaderAttribute also send the AuthHeaderValue member as a SOAP
' header, so it must be set before they are called.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts IsValidUserDVAT without blocking. InvokeAsync looks up the SOAP metadata of the
        ''' method named "IsValidUserDVAT" on this class, so that name must match a method carrying
        ''' SoapDocumentMethodAttribute. The result arrives through the IsValidUserDVATCompleted
        ''' event.
        ''' </summary>
        Public Overloads Sub IsValidUserDVATAsync(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String, ByVal userState As Object)
            ' The delegate is created on first use and then kept in a field, so repeated async
            ' calls reuse one callback instead of allocating a new delegate each time.
            If (Me._isValidUserDvatCallback Is Nothing) Then
                Me._isValidUserDvatCallback = AddressOf Me.OnIsValidUserDvatCompleted
            End If
            ' The argument array is positional: CompanyID, AdminUserName and AdminPassword fill
            ' the first three parameters of the SOAP method in that order. userState is returned
            ' in the completed event args and can be passed to CancelAsync to cancel this call.
            Me.InvokeAsync("IsValidUserDVAT", New Object() {CompanyID, AdminUserName, AdminPassword}, Me._isValidUserDvatCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the base class finishes an async IsValidUserDVAT call, on the context captured
        ''' when InvokeAsync was called. e is always an InvokeCompletedEventArgs, so the cast below
        ''' holds.
        ''' </summary>
        Private Sub OnIsValidUserDvatCompleted(ByVal e As Object)
            ' IsValidUserDVATCompletedEvent is the event's backing field and is Nothing while no
            ' handler is attached. In that case the completed result is silently dropped.
            If (Not (Me.IsValidUserDVATCompletedEvent) Is Nothing) Then
                ' The cast gives access to Results, Error, Cancelled and UserState, which the
                ' typed args below carry to subscribers.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is set and Results are not usable when the call faulted. Handlers should
                ' check Error and Cancelled before reading the result.
                RaiseEvent IsValidUserDVATCompleted(Me, New IsValidUserDVATCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends no AuthHeaderValue header, unlike the attribute-tagged operations further down.
        ''' The wrapped literal style places the parameters, by name, inside one element named after
        ''' the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/NewIsValidUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function NewIsValidUser(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String, ByVal Place As Short) As Double
            ' Blocks until the response arrives. A SOAP fault or a transport failure surfaces here
            ' as an exception from Invoke, so the cast below is never reached in that case.
            Dim results() As Object = Me.Invoke("NewIsValidUser", New Object() {CompanyID, AdminUserName, AdminPassword, Place})
            ' The return value is the first element of the results array. A response element that
            ' cannot convert to Double raises InvalidCastException here.
            Return CType(results(0),Double)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState. With Nothing, the caller can
        ''' identify this call only by the event, not by its state.
        ''' </summary>
        Public Overloads Sub NewIsValidUserAsync(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String, ByVal Place As Short)
            Me.NewIsValidUserAsync(CompanyID, AdminUserName, AdminPassword, Place, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-callback pattern as IsValidUserDVATAsync; NewIsValidUser adds a fourth
        ''' positional argument, Place.
        ''' </summary>
        Public Overloads Sub NewIsValidUserAsync(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String, ByVal Place As Short, ByVal userState As Object)
            ' Reuses the delegate across calls; the delegate stays bound to
            ' OnNewIsValidUserCompleted for the proxy's lifetime.
            If (Me._newIsValidUserCallback Is Nothing) Then
                Me._newIsValidUserCallback = AddressOf Me.OnNewIsValidUserCompleted
            End If
            ' Argument order must match NewIsValidUser's parameter list exactly: CompanyID,
            ' AdminUserName, AdminPassword, then Place.
            Me.InvokeAsync("NewIsValidUser", New Object() {CompanyID, AdminUserName, AdminPassword, Place}, Me._newIsValidUserCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Builds NewIsValidUserCompletedEventArgs from the base-class result and raises the event.
        ''' Nothing happens when no handler is subscribed.
        ''' </summary>
        Private Sub OnNewIsValidUserCompleted(ByVal e As Object)
            ' Checking the backing field avoids building event args that no one would receive.
            If (Not (Me.NewIsValidUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent NewIsValidUserCompleted(Me, New NewIsValidUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No header and no parameters. The request body is just the empty wrapper element for
        ''' getEventCalander.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getEventCalander", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getEventCalander() As System.Data.DataSet
            ' New Object(-1) {} is a zero-length array, which matches a SOAP method that takes no
            ' arguments.
            Dim results() As Object = Me.Invoke("getEventCalander", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Parameterless async overload; forwards Nothing as userState.
        ''' </summary>
        Public Overloads Sub getEventCalanderAsync()
            Me.getEventCalanderAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync is handed the same zero-length array as the synchronous call, so both paths
        ''' send identical requests.
        ''' </summary>
        Public Overloads Sub getEventCalanderAsync(ByVal userState As Object)
            If (Me._getEventCalanderCallback Is Nothing) Then
                Me._getEventCalanderCallback = AddressOf Me.OnGetEventCalanderCompleted
            End If
            ' The completion lands in OnGetEventCalanderCompleted, which raises
            ' getEventCalanderCompleted.
            Me.InvokeAsync("getEventCalander", New Object(-1) {}, Me._getEventCalanderCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards results, error, cancellation flag and userState unchanged into
        ''' getEventCalanderCompletedEventArgs.
        ''' </summary>
        Private Sub OnGetEventCalanderCompleted(ByVal e As Object)
            If (Not (Me.getEventCalanderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getEventCalanderCompleted(Me, New getEventCalanderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as getEventCalander: no header, no parameters, and a DataSet deserialized
        ''' from the response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getEventMaster", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getEventMaster() As System.Data.DataSet
            ' The DataSet comes from the first result element. A response without that element
            ' makes the cast below fail.
            Dim results() As Object = Me.Invoke("getEventMaster", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub getEventMasterAsync()
            Me.getEventMasterAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds OnGetEventMasterCompleted once, then starts the call with an empty argument
        ''' array.
        ''' </summary>
        Public Overloads Sub getEventMasterAsync(ByVal userState As Object)
            If (Me._getEventMasterCallback Is Nothing) Then
                Me._getEventMasterCallback = AddressOf Me.OnGetEventMasterCompleted
            End If
            Me.InvokeAsync("getEventMaster", New Object(-1) {}, Me._getEventMasterCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getEventMasterCompleted only when a handler is attached; otherwise the result is
        ''' discarded.
        ''' </summary>
        Private Sub OnGetEventMasterCompleted(ByVal e As Object)
            If (Not (Me.getEventMasterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getEventMasterCompleted(Me, New getEventMasterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation requires AuthHeaderValue: whatever that member holds when the call starts
        ''' is serialized as a SOAP header in the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActivateSMSServiceDealer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateSMSServiceDealer(ByVal ContactName As String, ByVal CompanyName As String, ByVal Address As String, ByVal City As String, ByVal State As String, ByVal PinCode As String, ByVal Ph1 As String, ByVal Ph2 As String, ByVal Mobile As String, ByVal Email As String, ByVal ProductFrom As String, ByVal CDKey1 As String, ByVal CDKey2 As String, ByVal CDKey3 As String) As Integer
            ' Fourteen positional values: contact and address fields at indices 0–9, ProductFrom
            ' at 10, and CDKey1, CDKey2, CDKey3 at 11–13. Reordering the array would send values
            ' under the wrong parameter names.
            Dim results() As Object = Me.Invoke("ActivateSMSServiceDealer", New Object() {ContactName, CompanyName, Address, City, State, PinCode, Ph1, Ph2, Mobile, Email, ProductFrom, CDKey1, CDKey2, CDKey3})
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards all fourteen values plus Nothing for userState to the full overload.
        ''' </summary>
        Public Overloads Sub ActivateSMSServiceDealerAsync(ByVal ContactName As String, ByVal CompanyName As String, ByVal Address As String, ByVal City As String, ByVal State As String, ByVal PinCode As String, ByVal Ph1 As String, ByVal Ph2 As String, ByVal Mobile As String, ByVal Email As String, ByVal ProductFrom As String, ByVal CDKey1 As String, ByVal CDKey2 As String, ByVal CDKey3 As String)
            Me.ActivateSMSServiceDealerAsync(ContactName, CompanyName, Address, City, State, PinCode, Ph1, Ph2, Mobile, Email, ProductFrom, CDKey1, CDKey2, CDKey3, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async form carries the same fourteen values in the same order. The header is taken
        ''' from AuthHeaderValue at the moment InvokeAsync is called.
        ''' </summary>
        Public Overloads Sub ActivateSMSServiceDealerAsync(ByVal ContactName As String, ByVal CompanyName As String, ByVal Address As String, ByVal City As String, ByVal State As String, ByVal PinCode As String, ByVal Ph1 As String, ByVal Ph2 As String, ByVal Mobile As String, ByVal Email As String, ByVal ProductFrom As String, ByVal CDKey1 As String, ByVal CDKey2 As String, ByVal CDKey3 As String, ByVal userState As Object)
            If (Me._activateSmsServiceDealerCallback Is Nothing) Then
                Me._activateSmsServiceDealerCallback = AddressOf Me.OnActivateSmsServiceDealerCompleted
            End If
            ' The callback is shared with every other ActivateSMSServiceDealerAsync call;
            ' userState is what tells concurrent calls apart in the event.
            Me.InvokeAsync("ActivateSMSServiceDealer", New Object() {ContactName, CompanyName, Address, City, State, PinCode, Ph1, Ph2, Mobile, Email, ProductFrom, CDKey1, CDKey2, CDKey3}, Me._activateSmsServiceDealerCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the base-class completion into ActivateSMSServiceDealerCompletedEventArgs and
        ''' raises the event if anyone listens.
        ''' </summary>
        Private Sub OnActivateSmsServiceDealerCompleted(ByVal e As Object)
            If (Not (Me.ActivateSMSServiceDealerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActivateSMSServiceDealerCompleted(Me, New ActivateSMSServiceDealerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Header-protected operation with no parameters, returning a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/test11", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function test11() As String
            ' The empty array means no body parameters; authentication, if any, travels only in
            ' the AuthHeaderValue header.
            Dim results() As Object = Me.Invoke("test11", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub test11Async()
            Me.test11Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses the field _operationCallback16 as its lazily created delegate, bound to
        ''' OnTest11Completed.
        ''' </summary>
        Public Overloads Sub test11Async(ByVal userState As Object)
            If (Me._operationCallback16 Is Nothing) Then
                Me._operationCallback16 = AddressOf Me.OnTest11Completed
            End If
            Me.InvokeAsync("test11", New Object(-1) {}, Me._operationCallback16, userState)
        End Sub
        
        ''' <summary>
        ''' Raises test11Completed with the full completion data. The string result is read from the
        ''' args by the subscriber.
        ''' </summary>
        Private Sub OnTest11Completed(ByVal e As Object)
            If (Not (Me.test11CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent test11Completed(Me, New test11CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CompanyID is a Double here, whereas other operations in this class use Short. A Short
        ''' value passed by the caller widens implicitly, e.g. 12 becomes 12.0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/setDNDSMSService", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function setDNDSMSService(ByVal CompanyID As Double, ByVal UserName As String) As Boolean
            ' Two positional arguments, CompanyID then UserName; the Boolean result is results(0).
            Dim results() As Object = Me.Invoke("setDNDSMSService", New Object() {CompanyID, UserName})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Convenience overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub setDNDSMSServiceAsync(ByVal CompanyID As Double, ByVal UserName As String)
            Me.setDNDSMSServiceAsync(CompanyID, UserName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses _operationCallback17, created once and bound to OnSetDndSmsServiceCompleted.
        ''' </summary>
        Public Overloads Sub setDNDSMSServiceAsync(ByVal CompanyID As Double, ByVal UserName As String, ByVal userState As Object)
            If (Me._operationCallback17 Is Nothing) Then
                Me._operationCallback17 = AddressOf Me.OnSetDndSmsServiceCompleted
            End If
            Me.InvokeAsync("setDNDSMSService", New Object() {CompanyID, UserName}, Me._operationCallback17, userState)
        End Sub
        
        ''' <summary>
        ''' Raises setDNDSMSServiceCompleted only when subscribed, passing Error so handlers can
        ''' tell failure from a False result.
        ''' </summary>
        Private Sub OnSetDndSmsServiceCompleted(ByVal e As Object)
            If (Not (Me.setDNDSMSServiceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setDNDSMSServiceCompleted(Me, New setDNDSMSServiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same signature and header as setDNDSMSService, targeting the removeDNDSMSService SOAP
        ''' action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/removeDNDSMSService", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function removeDNDSMSService(ByVal CompanyID As Double, ByVal UserName As String) As Boolean
            ' CompanyID and UserName are sent in that order, and the reply is cast to Boolean.
            Dim results() As Object = Me.Invoke("removeDNDSMSService", New Object() {CompanyID, UserName})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub removeDNDSMSServiceAsync(ByVal CompanyID As Double, ByVal UserName As String)
            Me.removeDNDSMSServiceAsync(CompanyID, UserName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds _operationCallback18 to OnRemoveDndSmsServiceCompleted before starting the
        ''' call.
        ''' </summary>
        Public Overloads Sub removeDNDSMSServiceAsync(ByVal CompanyID As Double, ByVal UserName As String, ByVal userState As Object)
            If (Me._operationCallback18 Is Nothing) Then
                Me._operationCallback18 = AddressOf Me.OnRemoveDndSmsServiceCompleted
            End If
            Me.InvokeAsync("removeDNDSMSService", New Object() {CompanyID, UserName}, Me._operationCallback18, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base completion into removeDNDSMSServiceCompletedEventArgs and raises the
        ''' event.
        ''' </summary>
        Private Sub OnRemoveDndSmsServiceCompleted(ByVal e As Object)
            If (Not (Me.removeDNDSMSServiceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent removeDNDSMSServiceCompleted(Me, New removeDNDSMSServiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Header-protected, parameterless operation returning a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getAllDNDActivatedCompany", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getAllDNDActivatedCompany() As System.Data.DataSet
            ' The zero-length array matches the empty parameter list, and the DataSet is the first
            ' result element.
            Dim results() As Object = Me.Invoke("getAllDNDActivatedCompany", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub getAllDNDActivatedCompanyAsync()
            Me.getAllDNDActivatedCompanyAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Shares _getAllDndActivatedCompanyCallback across all calls; userState distinguishes
        ''' overlapping requests.
        ''' </summary>
        Public Overloads Sub getAllDNDActivatedCompanyAsync(ByVal userState As Object)
            If (Me._getAllDndActivatedCompanyCallback Is Nothing) Then
                Me._getAllDndActivatedCompanyCallback = AddressOf Me.OnGetAllDndActivatedCompanyCompleted
            End If
            Me.InvokeAsync("getAllDNDActivatedCompany", New Object(-1) {}, Me._getAllDndActivatedCompanyCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getAllDNDActivatedCompanyCompleted with results, error, cancellation flag and
        ''' userState.
        ''' </summary>
        Private Sub OnGetAllDndActivatedCompanyCompleted(ByVal e As Object)
            If (Not (Me.getAllDNDActivatedCompanyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getAllDNDActivatedCompanyCompleted(Me, New getAllDNDActivatedCompanyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends two strings, CdKey then RegKey, with the AuthHeaderValue header, and returns a
        ''' Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckLastRegistration", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckLastRegistration(ByVal CdKey As String, ByVal RegKey As String) As Boolean
            ' Swapping CdKey and RegKey in this array would silently send each value under the
            ' other parameter's name.
            Dim results() As Object = Me.Invoke("CheckLastRegistration", New Object() {CdKey, RegKey})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CheckLastRegistrationAsync(ByVal CdKey As String, ByVal RegKey As String)
            Me.CheckLastRegistrationAsync(CdKey, RegKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of CheckLastRegistration with the same argument order; the completion goes to
        ''' OnCheckLastRegistrationCompleted.
        ''' </summary>
        Public Overloads Sub CheckLastRegistrationAsync(ByVal CdKey As String, ByVal RegKey As String, ByVal userState As Object)
            If (Me._checkLastRegistrationCallback Is Nothing) Then
                Me._checkLastRegistrationCallback = AddressOf Me.OnCheckLastRegistrationCompleted
            End If
            Me.InvokeAsync("CheckLastRegistration", New Object() {CdKey, RegKey}, Me._checkLastRegistrationCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CheckLastRegistrationCompleted when a handler exists. Handlers should check Error
        ''' before trusting the Boolean.
        ''' </summary>
        Private Sub OnCheckLastRegistrationCompleted(ByVal e As Object)
            If (Not (Me.CheckLastRegistrationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckLastRegistrationCompleted(Me, New CheckLastRegistrationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-argument header-protected check that returns a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckCDKey", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckCDKey(ByVal CdKey As String) As Boolean
            ' The one-element array holds CdKey. A Nothing CdKey is passed through as is, and how
            ' it is sent is up to the base class serializer.
            Dim results() As Object = Me.Invoke("CheckCDKey", New Object() {CdKey})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CheckCDKeyAsync(ByVal CdKey As String)
            Me.CheckCDKeyAsync(CdKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds _checkCdKeyCallback once, then issues CheckCDKey asynchronously with the same
        ''' single argument.
        ''' </summary>
        Public Overloads Sub CheckCDKeyAsync(ByVal CdKey As String, ByVal userState As Object)
            If (Me._checkCdKeyCallback Is Nothing) Then
                Me._checkCdKeyCallback = AddressOf Me.OnCheckCdKeyCompleted
            End If
            Me.InvokeAsync("CheckCDKey", New Object() {CdKey}, Me._checkCdKeyCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion into CheckCDKeyCompletedEventArgs and raises CheckCDKeyCompleted if
        ''' subscribed.
        ''' </summary>
        Private Sub OnCheckCdKeyCompleted(ByVal e As Object)
            If (Not (Me.CheckCDKeyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckCDKeyCompleted(Me, New CheckCDKeyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No SOAP header is attached. Seven parameters are sent, mixing Short, Double and String
        ''' types.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/testSMS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function testSMS(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String) As String
            ' Array positions: 0 CompanyID (Short), 1 MobileDetail, 2 AdminId (Double), 3 TextMsg,
            ' 4 sender, 5 RelianceSenderNo, 6 Salutation. The String reply is results(0).
            Dim results() As Object = Me.Invoke("testSMS", New Object() {CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub testSMSAsync(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String)
            Me.testSMSAsync(CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form with the same seven positional values. It uses _operationCallback22, bound to
        ''' OnTestSmsCompleted.
        ''' </summary>
        Public Overloads Sub testSMSAsync(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String, ByVal userState As Object)
            If (Me._operationCallback22 Is Nothing) Then
                Me._operationCallback22 = AddressOf Me.OnTestSmsCompleted
            End If
            Me.InvokeAsync("testSMS", New Object() {CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation}, Me._operationCallback22, userState)
        End Sub
        
        ''' <summary>
        ''' Raises testSMSCompleted with the completion data when a handler is attached.
        ''' </summary>
        Private Sub OnTestSmsCompleted(ByVal e As Object)
            If (Not (Me.testSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent testSMSCompleted(Me, New testSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a DomainDetails object that the base class serializer builds from the response
        ''' XML. The call sends the AuthHeaderValue header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getDomainDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDomainDetail(ByVal DomainName As String) As DomainDetails
            ' DomainName is the only argument. The cast succeeds only if the first result was
            ' deserialized as DomainDetails.
            Dim results() As Object = Me.Invoke("getDomainDetail", New Object() {DomainName})
            Return CType(results(0),DomainDetails)
        End Function
        
        Public Overloads Sub getDomainDetailAsync(ByVal DomainName As String)
            Me.getDomainDetailAsync(DomainName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds _getDomainDetailCallback lazily and starts getDomainDetail with the same single
        ''' argument.
        ''' </summary>
        Public Overloads Sub getDomainDetailAsync(ByVal DomainName As String, ByVal userState As Object)
            If (Me._getDomainDetailCallback Is Nothing) Then
                Me._getDomainDetailCallback = AddressOf Me.OnGetDomainDetailCompleted
            End If
            Me.InvokeAsync("getDomainDetail", New Object() {DomainName}, Me._getDomainDetailCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Packages the completion into getDomainDetailCompletedEventArgs and raises the event if
        ''' anyone listens.
        ''' </summary>
        Private Sub OnGetDomainDetailCompleted(ByVal e As Object)
            If (Not (Me.getDomainDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getDomainDetailCompleted(Me, New getDomainDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends txt with the AuthHeaderValue header and returns a deserialized ManDetails.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getMan", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getMan(ByVal txt As String) As ManDetails
            ' The first result element is cast to ManDetails. A mismatched response type raises
            ' InvalidCastException here.
            Dim results() As Object = Me.Invoke("getMan", New Object() {txt})
            Return CType(results(0),ManDetails)
        End Function
        
        Public Overloads Sub getManAsync(ByVal txt As String)
            Me.getManAsync(txt, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses _getManCallback, created once and bound to OnGetManCompleted.
        ''' </summary>
        Public Overloads Sub getManAsync(ByVal txt As String, ByVal userState As Object)
            If (Me._getManCallback Is Nothing) Then
                Me._getManCallback = AddressOf Me.OnGetManCompleted
            End If
            Me.InvokeAsync("getMan", New Object() {txt}, Me._getManCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getManCompleted only when subscribed; otherwise the async result is discarded.
        ''' </summary>
        Private Sub OnGetManCompleted(ByVal e As Object)
            If (Not (Me.getManCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getManCompleted(Me, New getManCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same signature and return type as getMan, but it targets the separate getManNew SOAP
        ''' action, so the two are not interchangeable on the server side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getManNew", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getManNew(ByVal txt As String) As ManDetails
            ' One positional argument, txt; the result is cast to ManDetails.
            Dim results() As Object = Me.Invoke("getManNew", New Object() {txt})
            Return CType(results(0),ManDetails)
        End Function
        
        Public Overloads Sub getManNewAsync(ByVal txt As String)
            Me.getManNewAsync(txt, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds _getManNewCallback to OnGetManNewCompleted, then starts the call.
        ''' </summary>
        Public Overloads Sub getManNewAsync(ByVal txt As String, ByVal userState As Object)
            If (Me._getManNewCallback Is Nothing) Then
                Me._getManNewCallback = AddressOf Me.OnGetManNewCompleted
            End If
            Me.InvokeAsync("getManNew", New Object() {txt}, Me._getManNewCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getManNewCompleted with the results, error, cancellation flag and userState.
        ''' </summary>
        Private Sub OnGetManNewCompleted(ByVal e As Object)
            If (Not (Me.getManNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getManNewCompleted(Me, New getManNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends CompanyID and Place, both Short, with the AuthHeaderValue header, and returns a
        ''' DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getSMSSenderName", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getSMSSenderName(ByVal CompanyID As Short, ByVal Place As Short) As System.Data.DataSet
            ' The order is CompanyID then Place. Both are Short, so values outside -32768 to 32767
            ' cannot be passed.
            Dim results() As Object = Me.Invoke("getSMSSenderName", New Object() {CompanyID, Place})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub getSMSSenderNameAsync(ByVal CompanyID As Short, ByVal Place As Short)
            Me.getSMSSenderNameAsync(CompanyID, Place, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses _getSmsSenderNameCallback, shared by every async call to this operation.
        ''' </summary>
        Public Overloads Sub getSMSSenderNameAsync(ByVal CompanyID As Short, ByVal Place As Short, ByVal userState As Object)
            If (Me._getSmsSenderNameCallback Is Nothing) Then
                Me._getSmsSenderNameCallback = AddressOf Me.OnGetSmsSenderNameCompleted
            End If
            Me.InvokeAsync("getSMSSenderName", New Object() {CompanyID, Place}, Me._getSmsSenderNameCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the completion into getSMSSenderNameCompletedEventArgs and raises the event
        ''' when handlers exist.
        ''' </summary>
        Private Sub OnGetSmsSenderNameCompleted(ByVal e As Object)
            If (Not (Me.getSMSSenderNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSMSSenderNameCompleted(Me, New getSMSSenderNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Header-protected write operation: four positional values, SenderName, MobileNumber,
        ''' CompanyID and Place, returning a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/setSMSSenderName", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function setSMSSenderName(ByVal SenderName As String, ByVal MobileNumber As String, ByVal CompanyID As Short, ByVal Place As Short) As Boolean
            ' The array order must mirror the parameter list exactly. The Boolean reply is read
            ' from results(0) after Invoke returns or throws.
            Dim results() As Object = Me.Invoke("setSMSSenderName", New Object() {SenderName, MobileNumber, CompanyID, Place})
            Return CType(results(0),Boolean)
        End Function
        
    End Class
    
End Namespace
