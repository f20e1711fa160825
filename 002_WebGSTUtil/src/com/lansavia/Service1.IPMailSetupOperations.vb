' Calls a remote SOAP web service from the client side. Every operation here except GetHash has
' the same shape: a blocking function that sends the request through the inherited Invoke and
' unwraps the reply, two Async overloads that start the same request through InvokeAsync, and a
' private handler that turns the finished call into a typed Completed event. GetHash has only the
' blocking form. Every blocking call attaches the AuthHeaderValue member as a SOAP header, so that
' member should be set before any call. The callback delegates are created on first use and kept
' on the instance, so all later async calls of the same operation share them.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The SoapHeader attribute serializes whatever the AuthHeaderValue member holds at call
        ''' time into the request envelope. The SoapDocumentMethod attribute makes the call
        ''' document/literal wrapped: the parameters become child elements of one wrapper element
        ''' named after the operation, and the first argument is sent as the SOAPAction value.
        ''' Invoke finds this metadata by the .NET method name, so renaming the function without
        ''' changing the string passed to Invoke breaks the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPublicPort", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPublicPort(ByVal CDKey As String) As String
            ' Invoke blocks until the reply arrives. It maps the array to the parameters by
            ' position, so the order must follow the signature. A SOAP fault or transport failure
            ' is thrown as an exception rather than returned.
            Dim results() As Object = Me.Invoke("GetPublicPort", New Object() {CDKey})
            ' Element 0 of the result array holds the operation's return value. Because Option
            ' Strict is Off, CType converts the Object at run time, and a Nothing reply stays
            ' Nothing for a String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the call with no user state, so the caller cannot tell concurrent calls apart in
        ''' the event, or cancel one by its state.
        ''' </summary>
        Public Overloads Sub GetPublicPortAsync(ByVal CDKey As String)
            Me.GetPublicPortAsync(CDKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState passed here comes back unchanged in the Completed event args, so one
        ''' handler can match results to the requests that caused them.
        ''' </summary>
        Public Overloads Sub GetPublicPortAsync(ByVal CDKey As String, ByVal userState As Object)
            ' The delegate is built only on the first async call and then reused, so repeated
            ' calls do not allocate a new callback each time.
            If (Me._operationCallback42 Is Nothing) Then
                Me._operationCallback42 = AddressOf Me.OnGetPublicPortCompleted
            End If
            ' InvokeAsync returns at once. The reply is delivered later to
            ' OnGetPublicPortCompleted through the synchronization context captured here, which on
            ' a UI thread means the event is raised back on that thread.
            Me.InvokeAsync("GetPublicPort", New Object() {CDKey}, Me._operationCallback42, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the finished call from the base class as a plain Object, which is in fact an
        ''' InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnGetPublicPortCompleted(ByVal arg As Object)
            ' GetPublicPortCompletedEvent is the hidden delegate field Visual Basic creates for
            ' the event. When no handler is attached, the cast and the event args allocation are
            ' skipped.
            If (Not (Me.GetPublicPortCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is handed over uninterpreted, together with any Error,
                ' the Cancelled flag and the original userState. Unpacking is left to the event
                ' args type.
                RaiseEvent GetPublicPortCompleted(Me, New GetPublicPortCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends two strings in the order CDKey, then PublicIP, and expects an Integer back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdatePublicIP", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdatePublicIP(ByVal CDKey As String, ByVal PublicIP As String) As Integer
            Dim results() As Object = Me.Invoke("UpdatePublicIP", New Object() {CDKey, PublicIP})
            ' Under Option Strict Off, converting a Nothing result to Integer yields 0. A missing
            ' value and a real 0 from the server therefore look the same here.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub UpdatePublicIPAsync(ByVal CDKey As String, ByVal PublicIP As String)
            Me.UpdatePublicIPAsync(CDKey, PublicIP, Nothing)
        End Sub
        
        ''' <summary>
        ''' The same shape as the other async overloads, with its own callback field, so completions
        ''' of this operation never reach another operation's handler.
        ''' </summary>
        Public Overloads Sub UpdatePublicIPAsync(ByVal CDKey As String, ByVal PublicIP As String, ByVal userState As Object)
            If (Me._operationCallback43 Is Nothing) Then
                Me._operationCallback43 = AddressOf Me.OnUpdatePublicIPCompleted
            End If
            ' The argument array here must stay in the same order as the synchronous call, or the
            ' server receives CDKey and PublicIP swapped.
            Me.InvokeAsync("UpdatePublicIP", New Object() {CDKey, PublicIP}, Me._operationCallback43, userState)
        End Sub
        
        ''' <summary>
        ''' As with the other handlers, the event is raised only when at least one subscriber is
        ''' attached.
        ''' </summary>
        Private Sub OnUpdatePublicIPCompleted(ByVal arg As Object)
            If (Not (Me.UpdatePublicIPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdatePublicIPCompleted(Me, New UpdatePublicIPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no parameters, so the request body holds only the empty wrapper element. The reply
        ''' is read as a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CHKST", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CHKST() As Boolean
            ' New Object(-1) {} is an array with upper bound -1, which has zero elements. That
            ' matches an operation with no parameters.
            Dim results() As Object = Me.Invoke("CHKST", New Object(-1) {})
            ' A Nothing result converted with CType to Boolean becomes False under Option Strict
            ' Off.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CHKSTAsync()
            Me.CHKSTAsync(Nothing)
        End Sub
        
        Public Overloads Sub CHKSTAsync(ByVal userState As Object)
            If (Me._operationCallback44 Is Nothing) Then
                Me._operationCallback44 = AddressOf Me.OnCHKSTCompleted
            End If
            ' The empty argument array has to match the synchronous form, because both forms
            ' describe the same wire call.
            Me.InvokeAsync("CHKST", New Object(-1) {}, Me._operationCallback44, userState)
        End Sub
        
        Private Sub OnCHKSTCompleted(ByVal arg As Object)
            If (Not (Me.CHKSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CHKSTCompleted(Me, New CHKSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one string, str, and returns the string reply unchanged. Nothing in this client
        ''' interprets the text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetOG", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOG(ByVal str As String) As String
            Dim results() As Object = Me.Invoke("GetOG", New Object() {str})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetOGAsync(ByVal str As String)
            Me.GetOGAsync(str, Nothing)
        End Sub
        
        Public Overloads Sub GetOGAsync(ByVal str As String, ByVal userState As Object)
            If (Me._operationCallback45 Is Nothing) Then
                Me._operationCallback45 = AddressOf Me.OnGetOGCompleted
            End If
            ' Uses its own callback field, so overlapping GetOG and GetPublicPort calls still
            ' reach their own Completed events.
            Me.InvokeAsync("GetOG", New Object() {str}, Me._operationCallback45, userState)
        End Sub
        
        Private Sub OnGetOGCompleted(ByVal arg As Object)
            If (Not (Me.GetOGCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetOGCompleted(Me, New GetOGCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the key under the parameter name CdKey, a spelling different from the CDKey used
        ''' elsewhere. The element names in the request follow each method's own parameter names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckCDKeyGST", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckCDKeyGST(ByVal CdKey As String) As Boolean
            Dim results() As Object = Me.Invoke("CheckCDKeyGST", New Object() {CdKey})
            ' A True or False reply comes back as a Boolean. A Nothing reply reads as False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CheckCDKeyGSTAsync(ByVal CdKey As String)
            Me.CheckCDKeyGSTAsync(CdKey, Nothing)
        End Sub
        
        Public Overloads Sub CheckCDKeyGSTAsync(ByVal CdKey As String, ByVal userState As Object)
            If (Me._operationCallback46 Is Nothing) Then
                Me._operationCallback46 = AddressOf Me.OnCheckCDKeyGSTCompleted
            End If
            Me.InvokeAsync("CheckCDKeyGST", New Object() {CdKey}, Me._operationCallback46, userState)
        End Sub
        
        Private Sub OnCheckCDKeyGSTCompleted(ByVal arg As Object)
            If (Not (Me.CheckCDKeyGSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckCDKeyGSTCompleted(Me, New CheckCDKeyGSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter named ToString hides the inherited Object.ToString inside this method, so
        ''' the bare ToString below refers to the string argument, not to a method call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendMailwithAttachment", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendMailwithAttachment(ByVal From As String, ByVal ToString As String, ByVal Subject As String, ByVal Body As String) As String
            ' The four strings are sent positionally as From, ToString, Subject, Body. Nothing
            ' else is passed, so the request carries no attachment data of its own.
            Dim results() As Object = Me.Invoke("SendMailwithAttachment", New Object() {From, ToString, Subject, Body})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SendMailwithAttachmentAsync(ByVal From As String, ByVal ToString As String, ByVal Subject As String, ByVal Body As String)
            Me.SendMailwithAttachmentAsync(From, ToString, Subject, Body, Nothing)
        End Sub
        
        Public Overloads Sub SendMailwithAttachmentAsync(ByVal From As String, ByVal ToString As String, ByVal Subject As String, ByVal Body As String, ByVal userState As Object)
            If (Me._operationCallback47 Is Nothing) Then
                Me._operationCallback47 = AddressOf Me.OnSendMailwithAttachmentCompleted
            End If
            ' Uses the same four-argument order as the synchronous form. The string reply reaches
            ' subscribers inside the event args Results array.
            Me.InvokeAsync("SendMailwithAttachment", New Object() {From, ToString, Subject, Body}, Me._operationCallback47, userState)
        End Sub
        
        Private Sub OnSendMailwithAttachmentCompleted(ByVal arg As Object)
            If (Not (Me.SendMailwithAttachmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the finished call for SendMailwithAttachmentCompleted subscribers. A
                ' failed call still raises the event, with Error set.
                RaiseEvent SendMailwithAttachmentCompleted(Me, New SendMailwithAttachmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a System.Data.DataSet that the XML serializer rebuilds from the response,
        ''' including whatever schema the service sends with it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BindPatchProductMaster", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BindPatchProductMaster() As System.Data.DataSet
            Dim results() As Object = Me.Invoke("BindPatchProductMaster", New Object(-1) {})
            ' If the service returns no DataSet, CType of Nothing gives Nothing, so callers should
            ' test for that before reading tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub BindPatchProductMasterAsync()
            Me.BindPatchProductMasterAsync(Nothing)
        End Sub
        
        Public Overloads Sub BindPatchProductMasterAsync(ByVal userState As Object)
            If (Me._operationCallback48 Is Nothing) Then
                Me._operationCallback48 = AddressOf Me.OnBindPatchProductMasterCompleted
            End If
            Me.InvokeAsync("BindPatchProductMaster", New Object(-1) {}, Me._operationCallback48, userState)
        End Sub
        
        Private Sub OnBindPatchProductMasterCompleted(ByVal arg As Object)
            If (Not (Me.BindPatchProductMasterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BindPatchProductMasterCompleted(Me, New BindPatchProductMasterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has the same four-string signature as SendMailwithAttachment and differs only in the
        ''' operation name sent, so swapping the two calls would not be caught at compile time.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendMail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendMail(ByVal From As String, ByVal ToString As String, ByVal Subject As String, ByVal Body As String) As String
            ' Here too, ToString is the parameter, not the inherited method, because the parameter
            ' shadows it within this body.
            Dim results() As Object = Me.Invoke("SendMail", New Object() {From, ToString, Subject, Body})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SendMailAsync(ByVal From As String, ByVal ToString As String, ByVal Subject As String, ByVal Body As String)
            Me.SendMailAsync(From, ToString, Subject, Body, Nothing)
        End Sub
        
        Public Overloads Sub SendMailAsync(ByVal From As String, ByVal ToString As String, ByVal Subject As String, ByVal Body As String, ByVal userState As Object)
            If (Me._operationCallback49 Is Nothing) Then
                Me._operationCallback49 = AddressOf Me.OnSendMailCompleted
            End If
            Me.InvokeAsync("SendMail", New Object() {From, ToString, Subject, Body}, Me._operationCallback49, userState)
        End Sub
        
        Private Sub OnSendMailCompleted(ByVal arg As Object)
            If (Not (Me.SendMailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendMailCompleted(Me, New SendMailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' mobile is a Decimal, so it is sent as a number and loses any leading zeros. For example,
        ''' 0123 is sent as 123, and the server cannot recover the original text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateSetupDownloadRequest", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateSetupDownloadRequest(ByVal email As String, ByVal mobile As Decimal, ByVal proname As String) As Object
            Dim results() As Object = Me.Invoke("UpdateSetupDownloadRequest", New Object() {email, mobile, proname})
            ' The reply is returned as a raw Object with no conversion, so the caller has to work
            ' out and cast the actual type.
            Return results(0)
        End Function
        
        Public Overloads Sub UpdateSetupDownloadRequestAsync(ByVal email As String, ByVal mobile As Decimal, ByVal proname As String)
            Me.UpdateSetupDownloadRequestAsync(email, mobile, proname, Nothing)
        End Sub
        
        Public Overloads Sub UpdateSetupDownloadRequestAsync(ByVal email As String, ByVal mobile As Decimal, ByVal proname As String, ByVal userState As Object)
            If (Me._operationCallback50 Is Nothing) Then
                Me._operationCallback50 = AddressOf Me.OnUpdateSetupDownloadRequestCompleted
            End If
            ' The three values go out in the order email, mobile, proname. The Decimal is boxed
            ' into the Object array unchanged.
            Me.InvokeAsync("UpdateSetupDownloadRequest", New Object() {email, mobile, proname}, Me._operationCallback50, userState)
        End Sub
        
        Private Sub OnUpdateSetupDownloadRequestCompleted(ByVal arg As Object)
            If (Not (Me.UpdateSetupDownloadRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateSetupDownloadRequestCompleted(Me, New UpdateSetupDownloadRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SoftwareInfo_Ext argument is serialized by XmlSerializer, so only its public
        ''' readable and writable members reach the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SaveDetailExt", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveDetailExt(ByVal info As SoftwareInfo_Ext) As Object
            ' Sends a single complex object as the only parameter of the wrapper element.
            Dim results() As Object = Me.Invoke("SaveDetailExt", New Object() {info})
            ' Returns results(0) uncast, as for the other operations declared with an Object
            ' return type.
            Return results(0)
        End Function
        
        Public Overloads Sub SaveDetailExtAsync(ByVal info As SoftwareInfo_Ext)
            Me.SaveDetailExtAsync(info, Nothing)
        End Sub
        
        Public Overloads Sub SaveDetailExtAsync(ByVal info As SoftwareInfo_Ext, ByVal userState As Object)
            If (Me._operationCallback51 Is Nothing) Then
                Me._operationCallback51 = AddressOf Me.OnSaveDetailExtCompleted
            End If
            ' The info object is serialized when the request is written, not here, so changing it
            ' before the request goes out may change what is sent.
            Me.InvokeAsync("SaveDetailExt", New Object() {info}, Me._operationCallback51, userState)
        End Sub
        
        Private Sub OnSaveDetailExtCompleted(ByVal arg As Object)
            If (Not (Me.SaveDetailExtCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SaveDetailExtCompleted(Me, New SaveDetailExtCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The same as SaveDetailExt, but the argument is of the softwareinfo type and the
        ''' operation is SaveDetail.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SaveDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveDetail(ByVal info As softwareinfo) As Object
            Dim results() As Object = Me.Invoke("SaveDetail", New Object() {info})
            ' The return value is left as Object. Any conversion is the caller's job.
            Return results(0)
        End Function
        
        Public Overloads Sub SaveDetailAsync(ByVal info As softwareinfo)
            Me.SaveDetailAsync(info, Nothing)
        End Sub
        
        Public Overloads Sub SaveDetailAsync(ByVal info As softwareinfo, ByVal userState As Object)
            If (Me._operationCallback52 Is Nothing) Then
                Me._operationCallback52 = AddressOf Me.OnSaveDetailCompleted
            End If
            ' Shares no state with SaveDetailExtAsync apart from the inherited connection
            ' settings.
            Me.InvokeAsync("SaveDetail", New Object() {info}, Me._operationCallback52, userState)
        End Sub
        
        Private Sub OnSaveDetailCompleted(ByVal arg As Object)
            If (Not (Me.SaveDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SaveDetailCompleted(Me, New SaveDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' errorMsg is ByRef because the operation sends it and also receives a new value back. The
        ''' reply therefore carries two values: the return value, then the out value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LogTdsDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LogTdsDetail(ByVal info As TDSData, ByRef errorMsg As String) As Object
            ' The current errorMsg is sent along with info, so a caller passing Nothing sends an
            ' empty element for it.
            Dim results() As Object = Me.Invoke("LogTdsDetail", New Object() {info, errorMsg})
            ' Out values follow the return value in the result array. For example, a reply of
            ' {True, "bad row"} returns True and sets errorMsg to "bad row".
            errorMsg = CType(results(1),String)
            Return results(0)
        End Function
        
        ''' <summary>
        ''' In the async form errorMsg is ByVal: the caller's variable is never updated, and the
        ''' returned message appears only as element 1 of the Results array in
        ''' LogTdsDetailCompleted.
        ''' </summary>
        Public Overloads Sub LogTdsDetailAsync(ByVal info As TDSData, ByVal errorMsg As String)
            Me.LogTdsDetailAsync(info, errorMsg, Nothing)
        End Sub
        
        Public Overloads Sub LogTdsDetailAsync(ByVal info As TDSData, ByVal errorMsg As String, ByVal userState As Object)
            If (Me._operationCallback53 Is Nothing) Then
                Me._operationCallback53 = AddressOf Me.OnLogTdsDetailCompleted
            End If
            ' The outgoing errorMsg is placed second, just as in the synchronous call, so the
            ' server sees the same request shape.
            Me.InvokeAsync("LogTdsDetail", New Object() {info, errorMsg}, Me._operationCallback53, userState)
        End Sub
        
        Private Sub OnLogTdsDetailCompleted(ByVal arg As Object)
            If (Not (Me.LogTdsDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LogTdsDetailCompleted(Me, New LogTdsDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a string and a Boolean flag in that order and returns the string reply as is.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckD", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckD(ByVal str As String, ByVal forceD As Boolean) As String
            ' forceD is boxed as a Boolean and written as an XML boolean value in the request.
            Dim results() As Object = Me.Invoke("CheckD", New Object() {str, forceD})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CheckDAsync(ByVal str As String, ByVal forceD As Boolean)
            Me.CheckDAsync(str, forceD, Nothing)
        End Sub
        
        Public Overloads Sub CheckDAsync(ByVal str As String, ByVal forceD As Boolean, ByVal userState As Object)
            If (Me._operationCallback54 Is Nothing) Then
                Me._operationCallback54 = AddressOf Me.OnCheckDCompleted
            End If
            ' Keeps the str, forceD order of the blocking call.
            Me.InvokeAsync("CheckD", New Object() {str, forceD}, Me._operationCallback54, userState)
        End Sub
        
        Private Sub OnCheckDCompleted(ByVal arg As Object)
            If (Not (Me.CheckDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckDCompleted(Me, New CheckDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no input and returns a string. Each call is a separate request, and nothing from
        ''' the reply is stored on this instance.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CreateSetupDownloadRequest", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateSetupDownloadRequest() As String
            ' The empty argument array matches the operation's lack of parameters.
            Dim results() As Object = Me.Invoke("CreateSetupDownloadRequest", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateSetupDownloadRequestAsync()
            Me.CreateSetupDownloadRequestAsync(Nothing)
        End Sub
        
        Public Overloads Sub CreateSetupDownloadRequestAsync(ByVal userState As Object)
            If (Me._operationCallback55 Is Nothing) Then
                Me._operationCallback55 = AddressOf Me.OnCreateSetupDownloadRequestCompleted
            End If
            Me.InvokeAsync("CreateSetupDownloadRequest", New Object(-1) {}, Me._operationCallback55, userState)
        End Sub
        
        Private Sub OnCreateSetupDownloadRequestCompleted(ByVal arg As Object)
            If (Not (Me.CreateSetupDownloadRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateSetupDownloadRequestCompleted(Me, New CreateSetupDownloadRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The same email and Decimal mobile pair as UpdateSetupDownloadRequest, so the
        ''' leading-zero loss applies here too.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckRequest", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckRequest(ByVal email As String, ByVal mobile As Decimal) As String
            ' The reply string is passed back unparsed. Any meaning carried in its text is for the
            ' caller to read.
            Dim results() As Object = Me.Invoke("CheckRequest", New Object() {email, mobile})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CheckRequestAsync(ByVal email As String, ByVal mobile As Decimal)
            Me.CheckRequestAsync(email, mobile, Nothing)
        End Sub
        
        Public Overloads Sub CheckRequestAsync(ByVal email As String, ByVal mobile As Decimal, ByVal userState As Object)
            If (Me._operationCallback56 Is Nothing) Then
                Me._operationCallback56 = AddressOf Me.OnCheckRequestCompleted
            End If
            ' Its completion is delivered through its own callback field to CheckRequestCompleted.
            Me.InvokeAsync("CheckRequest", New Object() {email, mobile}, Me._operationCallback56, userState)
        End Sub
        
        Private Sub OnCheckRequestCompleted(ByVal arg As Object)
            If (Not (Me.CheckRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckRequestCompleted(Me, New CheckRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the reply as a String. This client does not parse it into a date, so format and
        ''' time zone depend on the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSrvDate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSrvDate() As String
            ' Sends an empty argument array, since the operation takes no parameters.
            Dim results() As Object = Me.Invoke("GetSrvDate", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetSrvDateAsync()
            Me.GetSrvDateAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetSrvDateAsync(ByVal userState As Object)
            If (Me._operationCallback57 Is Nothing) Then
                Me._operationCallback57 = AddressOf Me.OnGetSrvDateCompleted
            End If
            Me.InvokeAsync("GetSrvDate", New Object(-1) {}, Me._operationCallback57, userState)
        End Sub
        
        Private Sub OnGetSrvDateCompleted(ByVal arg As Object)
            If (Not (Me.GetSrvDateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSrvDateCompleted(Me, New GetSrvDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' productid is a Short, so callers can only pass values from -32768 to 32767. A larger
        ''' Integer fails to convert before any request is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Getnews", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Getnews(ByVal productid As Short) As String
            ' The Short is boxed and written as an XML short value.
            Dim results() As Object = Me.Invoke("Getnews", New Object() {productid})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetnewsAsync(ByVal productid As Short)
            Me.GetnewsAsync(productid, Nothing)
        End Sub
        
        Public Overloads Sub GetnewsAsync(ByVal productid As Short, ByVal userState As Object)
            If (Me._operationCallback58 Is Nothing) Then
                Me._operationCallback58 = AddressOf Me.OnGetnewsCompleted
            End If
            ' Keeps the same single-argument shape as the blocking Getnews.
            Me.InvokeAsync("Getnews", New Object() {productid}, Me._operationCallback58, userState)
        End Sub
        
        Private Sub OnGetnewsCompleted(ByVal arg As Object)
            If (Not (Me.GetnewsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetnewsCompleted(Me, New GetnewsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the Year argument as text, so the caller chooses its format, and returns the
        ''' string reply unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetHash", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetHash(ByVal Year As String) As String
            ' Invoke blocks the calling thread until this reply or a fault arrives.
            Dim results() As Object = Me.Invoke("GetHash", New Object() {Year})
            ' A Nothing reply stays Nothing after the CType to String.
            Return CType(results(0),String)
        End Function
        
    End Class
    
End Namespace
