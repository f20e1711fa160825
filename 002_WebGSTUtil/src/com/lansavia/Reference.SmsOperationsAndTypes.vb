Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia

    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Completed-event delegates, each read only by its matching On...Callback. InvokeAsync
        ''' posts that callback to the synchronization context captured when the call started, so in
        ''' a Windows Forms caller it runs on the UI thread.
        ''' </summary>
        Private _newgetBalanceSMSCompletedHandler As newgetBalanceSMSCompletedEventHandler

        ''' <summary>
        ''' Read only by OnSendBulkSMSWithoutDeleteCallback. That operation returns no value, so its
        ''' subscribers get plain AsyncCompletedEventArgs with no Result to read.
        ''' </summary>
        Private _sendBulkSMSWithoutDeleteCompletedHandler As SendBulkSMSWithoutDeleteCompletedEventHandler

        ''' <summary>
        ''' Read only by OnSendBulkSMSWithoutDeletenewCallback, which, like the other result-less
        ''' operations, hands subscribers only Error, Cancelled and UserState.
        ''' </summary>
        Private _sendBulkSmsWithoutDeleteNewHandler As SendBulkSMSWithoutDeletenewCompletedEventHandler

        ''' <summary>
        ''' Read only by OnActivateSenderIDCallback, the handler here whose args carry the raw
        ''' response array of a String-returning operation.
        ''' </summary>
        Private _activateSenderIdHandler As ActivateSenderIDCompletedEventHandler

        ''' <summary>
        ''' Read only by OnSendBulkSMSCallback. The bulk send reports completion without a result
        ''' value.
        ''' </summary>
        Private _sendBulkSmsHandler As SendBulkSMSCompletedEventHandler

        ''' <summary>
        ''' Read only by OnSendPendingSMSNewCallback, for the two-argument pending send that takes
        ''' CompanyID and Place.
        ''' </summary>
        Private _sendPendingSmsNewHandler As SendPendingSMSNewCompletedEventHandler

        ''' <summary>
        ''' Read only by OnSendPendingSMSCallback, for the one-argument pending send that takes only
        ''' CompanyID.
        ''' </summary>
        Private _sendPendingSmsHandler As SendPendingSMSCompletedEventHandler

        ''' <summary>
        ''' Read only by OnGetPendingSMSCallback, whose args carry the raw response of the
        ''' Short-returning GetPendingSMS.
        ''' </summary>
        Private _getPendingSMSCompletedHandler As GetPendingSMSCompletedEventHandler

        ''' <summary>
        ''' Read only by OnNewGetPendingSMSCallback. It is kept apart from the GetPendingSMS
        ''' handler, so callers can subscribe to the two counts independently.
        ''' </summary>
        Private _newGetPendingSMSCompletedHandler As newGetPendingSMSCompletedEventHandler

        ''' <summary>
        ''' Starts newgetBalanceSMS without blocking and returns at once; the reply, or any failure,
        ''' arrives later through OnNewgetBalanceSMSCallback. userState comes back unchanged in the
        ''' completed args, so a caller running several queries at once can pass a distinct object
        ''' per call to match replies to requests.
        ''' </summary>
        Public Overloads Sub newgetBalanceSMSAsync(ByVal CompanyID As Short, ByVal Place As Short, ByVal userState As Object)
            ' The callback delegate is built on first use and cached in the field, so repeated
            ' calls reuse one delegate instead of allocating a new one each time.
            If (Me._newgetBalanceSMSCallback Is Nothing) Then
                Me._newgetBalanceSMSCallback = AddressOf Me.OnNewgetBalanceSMSCallback
            End If
            ' CompanyID and Place go in that order because InvokeAsync pairs the array entries by
            ' position with the parameters of the method named newgetBalanceSMS on this class.
            Me.InvokeAsync("newgetBalanceSMS", New Object() {CompanyID, Place}, Me._newgetBalanceSMSCallback, userState)
        End Sub

        ''' <summary>
        ''' Runs on the context captured by InvokeAsync once the exchange has finished or failed,
        ''' and turns the generic completion data into the operation's own event args.
        ''' </summary>
        Private Sub OnNewgetBalanceSMSCallback(ByVal e As Object)
            ' With no subscriber the outer test skips the cast and the args allocation, and the
            ' completed result, including any error, is dropped silently.
            If (Not (Me._newgetBalanceSMSCompletedHandler) Is Nothing) Then
                ' InvokeAsync passes an InvokeCompletedEventArgs boxed as Object. Results is only
                ' meaningful when Error is Nothing and Cancelled is False.
                Dim o As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As newgetBalanceSMSCompletedEventHandler = Me._newgetBalanceSMSCompletedHandler
                ' The delegate is read into a local once and tested again on that copy. An event
                ' unsubscribed on another thread between the field check and the call therefore
                ' can't leave a null delegate to invoke.
                If (Not (handler) Is Nothing) Then
                    ' Results, Error, Cancelled and UserState are copied field for field into the
                    ' new args; nothing in this method inspects the reply itself.
                    handler.Invoke(Me, New newgetBalanceSMSCompletedEventArgs(o.Results, o.Error, o.Cancelled, o.UserState))
                End If
            End If
        End Sub

        ''' <summary>
        ''' Wrapped literal style: the request is one element named after the operation in the
        ''' tempuri.org namespace, with one child per parameter named exactly like the parameter.
        ''' Renaming a parameter here, including the lowercase sender, changes the message the
        ''' service receives. A SOAP fault from the service surfaces as an exception thrown by
        ''' Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendBulkSMSWithoutDelete", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Sub SendBulkSMSWithoutDelete(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String)
            ' Invoke blocks the calling thread until the response arrives or the request fails.
            ' The returned array is discarded because the operation has no return value, so
            ' success shows only as the absence of an exception.
            Me.Invoke("SendBulkSMSWithoutDelete", New Object() {CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation})
        End Sub

        Public Overloads Sub SendBulkSMSWithoutDeleteAsync(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String)
            ' Starts the call with Nothing as user state, so the completed handler gets Nothing in
            ' UserState and can't tell this call apart from other calls started the same way.
            Me.SendBulkSMSWithoutDeleteAsync(CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation, Nothing)
        End Sub

        ''' <summary>
        ''' Takes the same seven arguments as SendBulkSMSWithoutDelete plus userState. userState is
        ''' returned untouched in the completion args and is also the key CancelAsync uses to cancel
        ''' this particular call.
        ''' </summary>
        Public Overloads Sub SendBulkSMSWithoutDeleteAsync(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String, ByVal userState As Object)
            ' Each asynchronous operation has its own cached callback field, so completions of
            ' different operations never reach the wrong On...Callback.
            If (Me._operationCallback92 Is Nothing) Then
                Me._operationCallback92 = AddressOf Me.OnSendBulkSMSWithoutDeleteCallback
            End If
            ' The name must match the SendBulkSMSWithoutDelete method above, because InvokeAsync
            ' takes its SOAP attributes and parameter names from that method. The array must hold
            ' the same seven values in the same order as that signature.
            Me.InvokeAsync("SendBulkSMSWithoutDelete", New Object() {CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation}, Me._operationCallback92, userState)
        End Sub

        ''' <summary>
        ''' Uses the same guard-then-copy pattern as OnNewgetBalanceSMSCallback, but builds
        ''' result-less args.
        ''' </summary>
        Private Sub OnSendBulkSMSWithoutDeleteCallback(ByVal e As Object)
            If (Not (Me._sendBulkSMSWithoutDeleteCompletedHandler) Is Nothing) Then
                Dim o As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As SendBulkSMSWithoutDeleteCompletedEventHandler = Me._sendBulkSMSWithoutDeleteCompletedHandler
                If (Not (handler) Is Nothing) Then
                    ' This operation returns nothing, so plain AsyncCompletedEventArgs carries
                    ' only the error, the cancellation flag and the user state.
                    handler.Invoke(Me, New System.ComponentModel.AsyncCompletedEventArgs(o.Error, o.Cancelled, o.UserState))
                End If
            End If
        End Sub

        ''' <summary>
        ''' Same operation shape as SendBulkSMSWithoutDelete, except MobileDetail travels as an
        ''' SMSDetail element instead of a bare string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendBulkSMSWithoutDeletenew", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Sub SendBulkSMSWithoutDeletenew(ByVal CompanyID As Short, ByVal MobileDetail As SMSDetail, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String)
            ' MobileDetail is an SMSDetail object, so XmlSerializer writes it as a MobileDetail
            ' element whose nested Mobiledetail child holds the string. That is one level deeper
            ' than the bare string SendBulkSMSWithoutDelete sends.
            Me.Invoke("SendBulkSMSWithoutDeletenew", New Object() {CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation})
        End Sub

        Public Overloads Sub SendBulkSMSWithoutDeletenewAsync(ByVal CompanyID As Short, ByVal MobileDetail As SMSDetail, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String)
            ' Forwards to the userState overload with Nothing, so the completed args report
            ' Nothing as UserState.
            Me.SendBulkSMSWithoutDeletenewAsync(CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation, Nothing)
        End Sub

        ''' <summary>
        ''' Mirrors SendBulkSMSWithoutDeleteAsync; only the SOAP method name, the MobileDetail type
        ''' and the cached callback field differ.
        ''' </summary>
        Public Overloads Sub SendBulkSMSWithoutDeletenewAsync(ByVal CompanyID As Short, ByVal MobileDetail As SMSDetail, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String, ByVal userState As Object)
            If (Me._operationCallback93 Is Nothing) Then
                Me._operationCallback93 = AddressOf Me.OnSendBulkSMSWithoutDeletenewCallback
            End If
            ' The array order must match the SendBulkSMSWithoutDeletenew signature, since
            ' InvokeAsync maps entries to parameters by position.
            Me.InvokeAsync("SendBulkSMSWithoutDeletenew", New Object() {CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation}, Me._operationCallback93, userState)
        End Sub

        ''' <summary>
        ''' Reads _sendBulkSmsWithoutDeleteNewHandler, not the handler of the string-based variant,
        ''' so subscribers to one variant never see completions of the other.
        ''' </summary>
        Private Sub OnSendBulkSMSWithoutDeletenewCallback(ByVal e As Object)
            If (Not (Me._sendBulkSmsWithoutDeleteNewHandler) Is Nothing) Then
                Dim o As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As SendBulkSMSWithoutDeletenewCompletedEventHandler = Me._sendBulkSmsWithoutDeleteNewHandler
                If (Not (handler) Is Nothing) Then
                    handler.Invoke(Me, New System.ComponentModel.AsyncCompletedEventArgs(o.Error, o.Cancelled, o.UserState))
                End If
            End If
        End Sub

        ''' <summary>
        ''' Unlike the bulk and pending sends, this operation returns a value, so its response
        ''' wrapper carries a String result element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActivateSenderID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ActivateSenderID(ByVal SenderName As String) As String
            ' The response array holds one entry per return or out value; index 0 is the String
            ' return.
            Dim results() As Object = Me.Invoke("ActivateSenderID", New Object() {SenderName})
            ' If the first entry is Nothing, CType yields Nothing rather than throwing, so callers
            ' must be ready for a Nothing reply.
            Return CType(results(0), String)
        End Function

        Public Overloads Sub ActivateSenderIDAsync(ByVal SenderName As String)
            Me.ActivateSenderIDAsync(SenderName, Nothing)
        End Sub

        ''' <summary>
        ''' The String reply is not returned here. It reaches subscribers later, through
        ''' OnActivateSenderIDCallback and the completion args.
        ''' </summary>
        Public Overloads Sub ActivateSenderIDAsync(ByVal SenderName As String, ByVal userState As Object)
            If (Me._activateSenderIDCallback Is Nothing) Then
                Me._activateSenderIDCallback = AddressOf Me.OnActivateSenderIDCallback
            End If
            ' SenderName is the only array entry, matching the single parameter of
            ' ActivateSenderID.
            Me.InvokeAsync("ActivateSenderID", New Object() {SenderName}, Me._activateSenderIDCallback, userState)
        End Sub

        ''' <summary>
        ''' The completion args for this operation keep the response array, so the String reply
        ''' travels to the subscriber together with Error and Cancelled.
        ''' </summary>
        Private Sub OnActivateSenderIDCallback(ByVal e As Object)
            If (Not (Me._activateSenderIdHandler) Is Nothing) Then
                Dim o As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As ActivateSenderIDCompletedEventHandler = Me._activateSenderIdHandler
                If (Not (handler) Is Nothing) Then
                    handler.Invoke(Me, New ActivateSenderIDCompletedEventArgs(o.Results, o.Error, o.Cancelled, o.UserState))
                End If
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendBulkSMS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Sub SendBulkSMS(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String)
            ' Sends the same seven parameters and element names as SendBulkSMSWithoutDelete, but
            ' under a different SOAP action. Nothing in this class distinguishes the two beyond
            ' that name.
            Me.Invoke("SendBulkSMS", New Object() {CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation})
        End Sub

        Public Overloads Sub SendBulkSMSAsync(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String)
            Me.SendBulkSMSAsync(CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation, Nothing)
        End Sub

        ''' <summary>
        ''' Caches OnSendBulkSMSCallback in _operationCallback95 on first use. The result-less
        ''' completion is delivered through that callback.
        ''' </summary>
        Public Overloads Sub SendBulkSMSAsync(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String, ByVal userState As Object)
            If (Me._operationCallback95 Is Nothing) Then
                Me._operationCallback95 = AddressOf Me.OnSendBulkSMSCallback
            End If
            ' The array order must follow the SendBulkSMS parameter list, because entries are
            ' matched to parameters by position.
            Me.InvokeAsync("SendBulkSMS", New Object() {CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation}, Me._operationCallback95, userState)
        End Sub

        ''' <summary>
        ''' Completion for SendBulkSMS. With no subscriber in _sendBulkSmsHandler, the outcome,
        ''' including any error, is discarded.
        ''' </summary>
        Private Sub OnSendBulkSMSCallback(ByVal e As Object)
            If (Not (Me._sendBulkSmsHandler) Is Nothing) Then
                Dim o As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As SendBulkSMSCompletedEventHandler = Me._sendBulkSmsHandler
                If (Not (handler) Is Nothing) Then
                    handler.Invoke(Me, New System.ComponentModel.AsyncCompletedEventArgs(o.Error, o.Cancelled, o.UserState))
                End If
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendPendingSMSNew", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Sub SendPendingSMSNew(ByVal CompanyID As Short, ByVal Place As Short)
            ' Blocks until the service replies. Any SOAP fault is raised here as an exception, and
            ' a normal return carries no data.
            Me.Invoke("SendPendingSMSNew", New Object() {CompanyID, Place})
        End Sub

        Public Overloads Sub SendPendingSMSNewAsync(ByVal CompanyID As Short, ByVal Place As Short)
            Me.SendPendingSMSNewAsync(CompanyID, Place, Nothing)
        End Sub

        ''' <summary>
        ''' Caches OnSendPendingSMSNewCallback in _operationCallback96 on first use, then sends
        ''' CompanyID and Place in that order.
        ''' </summary>
        Public Overloads Sub SendPendingSMSNewAsync(ByVal CompanyID As Short, ByVal Place As Short, ByVal userState As Object)
            If (Me._operationCallback96 Is Nothing) Then
                Me._operationCallback96 = AddressOf Me.OnSendPendingSMSNewCallback
            End If
            Me.InvokeAsync("SendPendingSMSNew", New Object() {CompanyID, Place}, Me._operationCallback96, userState)
        End Sub

        ''' <summary>
        ''' Completion for SendPendingSMSNew; its args carry only Error, Cancelled and UserState.
        ''' </summary>
        Private Sub OnSendPendingSMSNewCallback(ByVal e As Object)
            If (Not (Me._sendPendingSmsNewHandler) Is Nothing) Then
                Dim o As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As SendPendingSMSNewCompletedEventHandler = Me._sendPendingSmsNewHandler
                If (Not (handler) Is Nothing) Then
                    handler.Invoke(Me, New System.ComponentModel.AsyncCompletedEventArgs(o.Error, o.Cancelled, o.UserState))
                End If
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendPendingSMS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Sub SendPendingSMS(ByVal CompanyID As Short)
            ' The single-argument form sends only CompanyID, unlike SendPendingSMSNew, which also
            ' sends Place.
            Me.Invoke("SendPendingSMS", New Object() {CompanyID})
        End Sub

        Public Overloads Sub SendPendingSMSAsync(ByVal CompanyID As Short)
            Me.SendPendingSMSAsync(CompanyID, Nothing)
        End Sub

        ''' <summary>
        ''' Caches OnSendPendingSMSCallback in _operationCallback97 on first use, then starts the
        ''' one-argument pending send.
        ''' </summary>
        Public Overloads Sub SendPendingSMSAsync(ByVal CompanyID As Short, ByVal userState As Object)
            If (Me._operationCallback97 Is Nothing) Then
                Me._operationCallback97 = AddressOf Me.OnSendPendingSMSCallback
            End If
            Me.InvokeAsync("SendPendingSMS", New Object() {CompanyID}, Me._operationCallback97, userState)
        End Sub

        ''' <summary>
        ''' Completion for SendPendingSMS, routed only to _sendPendingSmsHandler.
        ''' </summary>
        Private Sub OnSendPendingSMSCallback(ByVal e As Object)
            If (Not (Me._sendPendingSmsHandler) Is Nothing) Then
                Dim o As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As SendPendingSMSCompletedEventHandler = Me._sendPendingSmsHandler
                If (Not (handler) Is Nothing) Then
                    handler.Invoke(Me, New System.ComponentModel.AsyncCompletedEventArgs(o.Error, o.Cancelled, o.UserState))
                End If
            End If
        End Sub

        ''' <summary>
        ''' CompanyID is a Decimal here, while the send operations take a Short, so it is written as
        ''' an xs:decimal value in the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPendingSMS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetPendingSMS(ByVal CompanyID As Decimal) As Short
            ' The first entry of the response array is the operation's return value.
            Dim results() As Object = Me.Invoke("GetPendingSMS", New Object() {CompanyID})
            ' The reply is read as a Short, so the count can only span -32768 to 32767.
            Return CType(results(0), Short)
        End Function

        Public Overloads Sub GetPendingSMSAsync(ByVal CompanyID As Decimal)
            Me.GetPendingSMSAsync(CompanyID, Nothing)
        End Sub

        ''' <summary>
        ''' Starts GetPendingSMS without blocking. The Short count reaches subscribers through
        ''' GetPendingSMSCompletedEventArgs rather than as a return value.
        ''' </summary>
        Public Overloads Sub GetPendingSMSAsync(ByVal CompanyID As Decimal, ByVal userState As Object)
            If (Me._getPendingSMSCallback Is Nothing) Then
                Me._getPendingSMSCallback = AddressOf Me.OnGetPendingSMSCallback
            End If
            Me.InvokeAsync("GetPendingSMS", New Object() {CompanyID}, Me._getPendingSMSCallback, userState)
        End Sub

        ''' <summary>
        ''' Completion for GetPendingSMS. The raw results go into GetPendingSMSCompletedEventArgs
        ''' unchanged.
        ''' </summary>
        Private Sub OnGetPendingSMSCallback(ByVal e As Object)
            If (Not (Me._getPendingSMSCompletedHandler) Is Nothing) Then
                Dim o As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As GetPendingSMSCompletedEventHandler = Me._getPendingSMSCompletedHandler
                If (Not (handler) Is Nothing) Then
                    handler.Invoke(Me, New GetPendingSMSCompletedEventArgs(o.Results, o.Error, o.Cancelled, o.UserState))
                End If
            End If
        End Sub

        ''' <summary>
        ''' The second child element is spelled place in lowercase, unlike Place in newgetBalanceSMS
        ''' and SendPendingSMSNew. XML names are case-sensitive, so each spelling must stay as it
        ''' is.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/newGetPendingSMS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function newGetPendingSMS(ByVal CompanyID As Decimal, ByVal place As Short) As Short
            ' CompanyID and place go in that order, matching the parameter names that become the
            ' request's child elements.
            Dim results() As Object = Me.Invoke("newGetPendingSMS", New Object() {CompanyID, place})
            ' Under CType a Nothing first entry converts to 0, so an empty reply reads the same as
            ' a count of zero.
            Return CType(results(0), Short)
        End Function

        Public Overloads Sub newGetPendingSMSAsync(ByVal CompanyID As Decimal, ByVal place As Short)
            Me.newGetPendingSMSAsync(CompanyID, place, Nothing)
        End Sub

        ''' <summary>
        ''' Caches OnNewGetPendingSMSCallback on first use. The array must keep CompanyID before
        ''' place to match newGetPendingSMS.
        ''' </summary>
        Public Overloads Sub newGetPendingSMSAsync(ByVal CompanyID As Decimal, ByVal place As Short, ByVal userState As Object)
            If (Me._newGetPendingSMSCallback Is Nothing) Then
                Me._newGetPendingSMSCallback = AddressOf Me.OnNewGetPendingSMSCallback
            End If
            Me.InvokeAsync("newGetPendingSMS", New Object() {CompanyID, place}, Me._newGetPendingSMSCallback, userState)
        End Sub

        ''' <summary>
        ''' Completion for newGetPendingSMS. It reads a different handler field than
        ''' OnGetPendingSMSCallback, so subscribers of one count operation never receive the other's
        ''' result.
        ''' </summary>
        Private Sub OnNewGetPendingSMSCallback(ByVal e As Object)
            If (Not (Me._newGetPendingSMSCompletedHandler) Is Nothing) Then
                Dim o As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As newGetPendingSMSCompletedEventHandler = Me._newGetPendingSMSCompletedHandler
                If (Not (handler) Is Nothing) Then
                    handler.Invoke(Me, New newGetPendingSMSCompletedEventArgs(o.Results, o.Error, o.Cancelled, o.UserState))
                End If
            End If
        End Sub

        ''' <summary>
        ''' Cancels only the pending call that was started with this same userState object. Shadows
        ''' changes nothing in behaviour, because both paths reach the base implementation.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The matching pending call then completes with Cancelled set to True, so its handler
            ' must not read a result from the args.
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Decides whether a URL points at this machine. Nothing or the empty string counts as
        ''' local; otherwise only the host localhost on a port of 1024 or above qualifies.
        ''' </summary>
        Private Function IsLocalUrl(ByVal url As String) As Boolean
            If ((url Is Nothing) _
                        OrElse (url Is String.Empty)) Then
                ' A missing URL is treated as local rather than rejected.
                Return True
            End If
            ' A relative or malformed URL makes the Uri constructor throw UriFormatException
            ' instead of returning False.
            Dim o As System.Uri = New System.Uri(url)
            ' The host compare ignores case, so LOCALHOST matches too, but it is a plain string
            ' test, so a numeric loopback address gives False. For example, host localhost on port
            ' 8080 gives True, while localhost with no port takes the http default 80 and gives
            ' False.
            If ((o.Port >= 1024) _
                        AndAlso (String.Compare(o.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return True
            Else
                Return False
            End If
        End Function
    End Class

    ''' <summary>
    ''' SOAP header carrying the user name and password, serialized as a root element in the
    ''' tempuri.org namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://tempuri.org/", IsNullable:=False)> _
    Public Class AuthHeader
        Inherits System.Web.Services.Protocols.SoapHeader

        ''' <summary>
        ''' Holds the UserName value. If it is Nothing, the element is left out of the serialized
        ''' header.
        ''' </summary>
        Private userNameField As String

        ''' <summary>
        ''' Holds the value sent as the Password child element of the header.
        ''' </summary>
        Private passwordField As String

        ''' <summary>
        ''' Stays Nothing when the received header element had no extra attributes.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute

        ''' <summary>
        ''' Serialized as a UserName child element, because no XmlElement attribute renames it.
        ''' </summary>
        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property

        ''' <summary>
        ''' Collects any attributes on the header element that don't map to UserName or Password, so
        ''' they survive a read and are written back on send.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()> _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Wrapper used by SendBulkSMSWithoutDeletenew; it serializes as one element with a single
    ''' Mobiledetail child.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class SMSDetail

        ''' <summary>
        ''' If it is Nothing, the Mobiledetail child is omitted and an empty SMSDetail element is
        ''' sent.
        ''' </summary>
        Private mobiledetailField As String

        ''' <summary>
        ''' The property name, lowercase d included, is the element name. The parameter carrying
        ''' this object is spelled MobileDetail, so the two nested levels differ only in case.
        ''' </summary>
        Public Property Mobiledetail() As String
            Get
                Return Me.mobiledetailField
            End Get
            Set
                Me.mobiledetailField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' No XmlElement attributes, so each property name, including the lowercase tan, quarter and
    ''' year, is the element name on the wire. Renaming a property changes the message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class TDSData

        ''' <summary>
        ''' XmlSerializer ignores backing field names; only the public property names reach the
        ''' wire.
        ''' </summary>
        Private cDKeyField As String

        Private nameField As String

        Private tanField As String

        ''' <summary>
        ''' tdsreturn is lowercase and serializes under exactly that name; nothing here constrains
        ''' its content.
        ''' </summary>
        Private tdsreturnField As String

        ''' <summary>
        ''' quarter, rowcount and year are Integers, so they are always written, and an unset value
        ''' goes out as 0 rather than being omitted.
        ''' </summary>
        Private quarterField As Integer

        Private rowcountField As Integer

        Private yearField As Integer

        ''' <summary>
        ''' String properties left as Nothing are omitted from the element, unlike the Integer
        ''' properties, which always appear.
        ''' </summary>
        Public Property CDKey() As String
            Get
                Return Me.cDKeyField
            End Get
            Set
                Me.cDKeyField = value
            End Set
        End Property

        ''' <summary>
        ''' The lowercase name is the element name, so it differs from the capitalised property
        ''' style of the other classes.
        ''' </summary>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property

        Public Property tan() As String
            Get
                Return Me.tanField
            End Get
            Set
                Me.tanField = value
            End Set
        End Property

        Public Property tdsreturn() As String
            Get
                Return Me.tdsreturnField
            End Get
            Set
                Me.tdsreturnField = value
            End Set
        End Property

        ''' <summary>
        ''' There is no range check: any Integer, including 0 or a negative value, is stored and
        ''' sent as is.
        ''' </summary>
        Public Property quarter() As Integer
            Get
                Return Me.quarterField
            End Get
            Set
                Me.quarterField = value
            End Set
        End Property

        Public Property rowcount() As Integer
            Get
                Return Me.rowcountField
            End Get
            Set
                Me.rowcountField = value
            End Set
        End Property

        Public Property year() As Integer
            Get
                Return Me.yearField
            End Get
            Set
                Me.yearField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Property names are the element names on the wire, so renaming any of them changes the
    ''' serialized form.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class softwareinfo

        Private cDKeyField As String

        ''' <summary>
        ''' LoginDate is a Double, not a DateTime, so it is serialized as a plain number; any date
        ''' meaning depends on the code that sets it.
        ''' </summary>
        Private loginDateField As Double

        ''' <summary>
        ''' A Decimal holds base-10 digits exactly, so a value such as 0.1 is kept without the
        ''' binary rounding the Double fields beside it would apply.
        ''' </summary>
        Private revNoField As Decimal

        Private cdKeyFirstField As Double

        ''' <summary>
        ''' LoginTime is a String while LoginDate is a Double; nothing here ties the two together or
        ''' checks their format.
        ''' </summary>
        Private loginTimeField As String

        ''' <summary>
        ''' As a Double it defaults to 0 and is always written, even when never set.
        ''' </summary>
        Private totalAssesseeField As Double

        Private compNameField As String

        ''' <summary>
        ''' CDKey shares its element name with TDSData and SoftwareInfo_Ext. Each class is its own
        ''' XML type, so the elements don't clash.
        ''' </summary>
        Public Property CDKey() As String
            Get
                Return Me.cDKeyField
            End Get
            Set
                Me.cDKeyField = value
            End Set
        End Property

        Public Property LoginDate() As Double
            Get
                Return Me.loginDateField
            End Get
            Set
                Me.loginDateField = value
            End Set
        End Property

        Public Property RevNo() As Decimal
            Get
                Return Me.revNoField
            End Get
            Set
                Me.revNoField = value
            End Set
        End Property

        Public Property CdKeyFirst() As Double
            Get
                Return Me.cdKeyFirstField
            End Get
            Set
                Me.cdKeyFirstField = value
            End Set
        End Property

        Public Property LoginTime() As String
            Get
                Return Me.loginTimeField
            End Get
            Set
                Me.loginTimeField = value
            End Set
        End Property

        Public Property TotalAssessee() As Double
            Get
                Return Me.totalAssesseeField
            End Get
            Set
                Me.totalAssesseeField = value
            End Set
        End Property

        Public Property CompName() As String
            Get
                Return Me.compNameField
            End Get
            Set
                Me.compNameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same rule as softwareinfo: each property name is its element name, so CDKey and CdKeyFirst
    ''' must keep their exact casing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class SoftwareInfo_Ext

        ''' <summary>
        ''' The class name, underscore included, is the XML type name, because its XmlType attribute
        ''' sets only the namespace.
        ''' </summary>
        Private cDKeyField As String

        ''' <summary>
        ''' Bit is a String, so the serializer writes whatever text is set without checking it.
        ''' </summary>
        Private bitField As String

        Private osField As String

        ''' <summary>
        ''' RAM is a Double and always serialized; 0 is sent when it was never set.
        ''' </summary>
        Private rAMField As Double

        ''' <summary>
        ''' Same name and Double type as softwareinfo.CdKeyFirst, so a value can be copied between
        ''' the two classes without conversion.
        ''' </summary>
        Private cdKeyFirstField As Double

        Private frameWorkField As String

        Public Property CDKey() As String
            Get
                Return Me.cDKeyField
            End Get
            Set
                Me.cDKeyField = value
            End Set
        End Property

        Public Property Bit() As String
            Get
                Return Me.bitField
            End Get
            Set
                Me.bitField = value
            End Set
        End Property

        Public Property OS() As String
            Get
                Return Me.osField
            End Get
            Set
                Me.osField = value
            End Set
        End Property

        Public Property RAM() As Double
            Get
                Return Me.rAMField
            End Get
            Set
                Me.rAMField = value
            End Set
        End Property

        Public Property CdKeyFirst() As Double
            Get
                Return Me.cdKeyFirstField
            End Get
            Set
                Me.cdKeyFirstField = value
            End Set
        End Property

        Public Property FrameWork() As String
            Get
                Return Me.frameWorkField
            End Get
            Set
                Me.frameWorkField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The leading underscores belong to the property names and therefore to the element names on
    ''' the wire, so they can't be dropped.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class ActData

        ''' <summary>
        ''' Backing field names are not serialized; only the underscore-prefixed property names
        ''' reach the wire.
        ''' </summary>
        Private _cdKeyField As String

        Private _regKeyField As String

        ''' <summary>
        ''' _Year is a Double, so it serializes as a number; no rounding or range check happens
        ''' here.
        ''' </summary>
        Private _YearField As Double

        ''' <summary>
        ''' An Integer, so it is always written, as 0 when unset.
        ''' </summary>
        Private _NoOfUserField As Integer

        ''' <summary>
        ''' The mixed casing of _cdKey and _regKey against _Year and _NoOfUser is part of the
        ''' element names and must stay as it is.
        ''' </summary>
        Public Property _cdKey() As String
            Get
                Return Me._cdKeyField
            End Get
            Set
                Me._cdKeyField = value
            End Set
        End Property

        Public Property _regKey() As String
            Get
                Return Me._regKeyField
            End Get
            Set
                Me._regKeyField = value
            End Set
        End Property

        Public Property _Year() As Double
            Get
                Return Me._YearField
            End Get
            Set
                Me._YearField = value
            End Set
        End Property

        Public Property _NoOfUser() As Integer
            Get
                Return Me._NoOfUserField
            End Get
            Set
                Me._NoOfUserField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(TypeName:="todo", [Namespace]:="http://tempuri.org/")> _
    Public Class ManDetails

        Private returnIdField As String

        Private returnAckField As String

        Private userCountField As Integer

        ''' <summary>
        ''' XmlElement renames the element to rlri, so the property itself can be renamed freely,
        ''' but the string in the attribute must stay.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("rlri")> _
        Public Property ReturnId() As String
            Get
                Return Me.returnIdField
            End Get
            Set
                Me.returnIdField = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as rlai; the attribute string, not the property name, fixes the wire name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("rlai")> _
        Public Property ReturnAck() As String
            Get
                Return Me.returnAckField
            End Get
            Set
                Me.returnAckField = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as nou. Being an Integer, it is always written, as 0 when unset.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("nou")> _
        Public Property UserCount() As Integer
            Get
                Return Me.userCountField
            End Get
            Set
                Me.userCountField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Both values serialize under their property names CompID and Place in the tempuri.org
    ''' namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class DomainDetails

        ''' <summary>
        ''' CompID is a Double, while the service methods take CompanyID as Short or Decimal.
        ''' Passing it on crosses numeric types, and converting a Double outside -32768 to 32767 to
        ''' Short overflows.
        ''' </summary>
        Private compIDField As Double

        ''' <summary>
        ''' Holds the Places value that the serializer writes under the Place element.
        ''' </summary>
        Private placeField As Places

        Public Property CompID() As Double
            Get
                Return Me.compIDField
            End Get
            Set
                Me.compIDField = value
            End Set
        End Property

        Public Property Place() As Places
            Get
                Return Me.placeField
            End Get
            Set
                Me.placeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Completion data for UpdateSMSCredit calls; the raw results are kept as received until Result
    ''' is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class UpdateSMSCreditCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' The response array as received. It is kept even when the call failed or was cancelled,
        ''' but is read only through Result.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only this assembly builds these args, with the results array in the order the
        ''' response returned it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores the error, the cancelled flag and the user state, which
            ' RaiseExceptionIfNecessary checks later.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference itself, so these args and whoever built them share one
            ' array.
            Me.results = results
        End Sub

        ''' <summary>
        ''' Reads the first array entry as a Boolean. A reply holding True gives True; on a failed
        ''' call the cast is never reached, because the guard throws first.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws when the call failed, with Error as the inner exception, or when it was
                ' cancelled. Check Error and Cancelled before reading Result instead of relying on
                ' the throw.
                Me.RaiseExceptionIfNecessary()
                ' Index 0 is the operation's Boolean return value.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

End Namespace
