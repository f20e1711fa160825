' Wraps a set of remote web service operations so the rest of the program can call them like local
' methods; each operation comes in a blocking form and an event-based asynchronous form. The
' blocking form packs its arguments into an object array, hands it to the base class's Invoke
' along with the operation name, and unpacks the reply array, where index 0 holds the return
' value. The asynchronous form builds a callback delegate once, stores it in a per-operation
' field, and passes it to InvokeAsync. When the reply arrives, that callback wraps the raw results
' in typed event args and raises the matching Completed event. All of the operations send the
' AuthHeaderValue member as a SOAP header, so that member has to be set before any call, and
' Completed handlers have to be attached before an async call starts.
Imports System.Data.OleDb
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Xml.Serialization
Namespace MelsaRex
Partial Public Class Service1
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

    ''' <summary>
    ''' Completion callback that InvokeAsync calls for the CheckCDKeyGST operation, whether the call
    ''' succeeded, failed or was cancelled. It does nothing when no handler is attached.
    ''' </summary>
    Private Sub OnCheckCDKeyGSTOperationCompleted(ByVal arg As Object)

        ' CheckCDKeyGSTCompletedEvent is the hidden backing field that VB creates for the
        ' CheckCDKeyGSTCompleted event, and it is Nothing while no handler is attached. In that
        ' case the reply and any exception are discarded with no further notice.
        If (Not (Me.CheckCDKeyGSTCompletedEvent) Is Nothing) Then

            ' The base class passes InvokeCompletedEventArgs to this callback. Results holds the
            ' deserialized reply values and Error holds any exception thrown during the call.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)

            ' Repackages the raw results into the operation's own event args so that handlers can
            ' read a typed result. Under the event-based async pattern the event is raised on the
            ' context that was current when InvokeAsync was called.
            RaiseEvent CheckCDKeyGSTCompleted(Me, New CheckCDKeyGSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))

        End If

    End Sub

    ''' <summary>
    ''' SoapHeader sends the value of this class's AuthHeaderValue member as a header with each call
    ''' to this method. The document attribute fixes the SOAP action, the request and response
    ''' namespaces, and the literal, wrapped message shape, which every operation below repeats.
    ''' </summary>
    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
    System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendMailwithAttachment", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SendMailwithAttachment(ByVal From As String, ByVal ToString As String, ByVal Subject As String, ByVal Body As String) As String
        ' Invoke blocks until the reply arrives and finds this method's SOAP metadata by the name
        ' it is given, so the string must match the method name exactly. A SOAP fault or transport
        ' failure is thrown here as an exception.
        Dim results() As Object = Me.Invoke("SendMailwithAttachment", New Object() {From, ToString, Subject, Body})
        ' The single return value sits at index 0. CType to String leaves an absent value as
        ' Nothing instead of throwing.
        Return CType(results(0), String)
    End Function

    ''' <summary>
    ''' Starts the call without a user state, so a Completed handler cannot tell which of several
    ''' overlapping calls finished.
    ''' </summary>
    Public Overloads Sub SendMailwithAttachmentAsync(ByVal From As String, ByVal ToString As String, ByVal Subject As String, ByVal Body As String)
        Me.SendMailwithAttachmentAsync(From, ToString, Subject, Body, Nothing)
    End Sub

    Public Overloads Sub SendMailwithAttachmentAsync(ByVal From As String, ByVal ToString As String, ByVal Subject As String, ByVal Body As String, ByVal userState As Object)
        ' The delegate is created on the first async call only and stored in the field, so later
        ' calls reuse the same callback instance.
        If (Me.SendMailwithAttachmentOperationCompleted Is Nothing) Then
            Me.SendMailwithAttachmentOperationCompleted = AddressOf Me.OnSendMailwithAttachmentOperationCompleted
        End If
        ' Returns immediately. The result, or the exception if the call failed, reaches the caller
        ' only through the SendMailwithAttachmentCompleted event.
        Me.InvokeAsync("SendMailwithAttachment", New Object() {From, ToString, Subject, Body}, Me.SendMailwithAttachmentOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Runs when the SendMailwithAttachment call ends. Like the other callbacks, it raises nothing
    ''' if no handler is attached.
    ''' </summary>
    Private Sub OnSendMailwithAttachmentOperationCompleted(ByVal arg As Object)
        If (Not (Me.SendMailwithAttachmentCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The string the service returns is carried inside
            ' SendMailwithAttachmentCompletedEventArgs, and Error is set instead if the call
            ' failed.
            RaiseEvent SendMailwithAttachmentCompleted(Me, New SendMailwithAttachmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BindPatchProductMaster", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function BindPatchProductMaster() As System.Data.DataSet
        ' New Object(-1) {} has an upper bound of -1, which means zero elements. This is how an
        ' operation with no parameters is invoked.
        Dim results() As Object = Me.Invoke("BindPatchProductMaster", New Object(-1) {})
        ' The XML reply is deserialized into a DataSet here. CType throws if index 0 holds some
        ' other type, and passes Nothing through unchanged.
        Return CType(results(0), System.Data.DataSet)
    End Function

    Public Overloads Sub BindPatchProductMasterAsync()
        ' Forwards with Nothing as the user state.
        Me.BindPatchProductMasterAsync(Nothing)
    End Sub

    Public Overloads Sub BindPatchProductMasterAsync(ByVal userState As Object)
        ' The callback delegate is created lazily here in the same way as for every other
        ' operation.
        If (Me.BindPatchProductMasterOperationCompleted Is Nothing) Then
            Me.BindPatchProductMasterOperationCompleted = AddressOf Me.OnBindPatchProductMasterOperationCompleted
        End If
        ' Sends the same empty argument array as the blocking form. Only userState lets a handler
        ' tell overlapping requests apart.
        Me.InvokeAsync("BindPatchProductMaster", New Object(-1) {}, Me.BindPatchProductMasterOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises BindPatchProductMasterCompleted so handlers receive the DataSet, or the error, once
    ''' the call is over.
    ''' </summary>
    Private Sub OnBindPatchProductMasterOperationCompleted(ByVal arg As Object)
        If (Not (Me.BindPatchProductMasterCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent BindPatchProductMasterCompleted(Me, New BindPatchProductMasterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
    System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendMail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SendMail(ByVal From As String, ByVal ToString As String, ByVal Subject As String, ByVal Body As String) As String
        ' Uses the same four-string request shape as SendMailwithAttachment. Only the operation
        ' name differs, and that name decides which service method runs.
        Dim results() As Object = Me.Invoke("SendMail", New Object() {From, ToString, Subject, Body})
        Return CType(results(0), String)
    End Function

    Public Overloads Sub SendMailAsync(ByVal From As String, ByVal ToString As String, ByVal Subject As String, ByVal Body As String)
        ' Forwards with no user state.
        Me.SendMailAsync(From, ToString, Subject, Body, Nothing)
    End Sub

    Public Overloads Sub SendMailAsync(ByVal From As String, ByVal ToString As String, ByVal Subject As String, ByVal Body As String, ByVal userState As Object)
        If (Me.SendMailOperationCompleted Is Nothing) Then
            ' The delegate is cached once per proxy instance, so repeated calls do not rebuild it.
            Me.SendMailOperationCompleted = AddressOf Me.OnSendMailOperationCompleted
        End If
        ' The four strings go out in declaration order, and that order has to match the parameters
        ' of the attributed blocking method.
        Me.InvokeAsync("SendMail", New Object() {From, ToString, Subject, Body}, Me.SendMailOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Delivers the SendMail reply string to SendMailCompleted handlers, if any are attached.
    ''' </summary>
    Private Sub OnSendMailOperationCompleted(ByVal arg As Object)
        If (Not (Me.SendMailCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SendMailCompleted(Me, New SendMailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
    System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateSetupDownloadRequest", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function UpdateSetupDownloadRequest(ByVal email As String, ByVal mobile As Decimal, ByVal proname As String) As Object
        ' The array order email, mobile, proname must follow the parameter order of this method.
        Dim results() As Object = Me.Invoke("UpdateSetupDownloadRequest", New Object() {email, mobile, proname})
        ' The value is returned as Object without a cast. Callers get whatever the serializer
        ' produced for the reply element and must check its type themselves.
        Return results(0)
    End Function

    Public Overloads Sub UpdateSetupDownloadRequestAsync(ByVal email As String, ByVal mobile As Decimal, ByVal proname As String)
        ' Forwards with no user state.
        Me.UpdateSetupDownloadRequestAsync(email, mobile, proname, Nothing)
    End Sub

    Public Overloads Sub UpdateSetupDownloadRequestAsync(ByVal email As String, ByVal mobile As Decimal, ByVal proname As String, ByVal userState As Object)
        If (Me.UpdateSetupDownloadRequestOperationCompleted Is Nothing) Then
            ' The callback is cached on the first use of this operation.
            Me.UpdateSetupDownloadRequestOperationCompleted = AddressOf Me.OnUpdateSetupDownloadRequestOperationCompleted
        End If
        ' InvokeAsync serializes the same three arguments as the blocking call, but does so off
        ' the caller's thread.
        Me.InvokeAsync("UpdateSetupDownloadRequest", New Object() {email, mobile, proname}, Me.UpdateSetupDownloadRequestOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises UpdateSetupDownloadRequestCompleted with the untyped result.
    ''' </summary>
    Private Sub OnUpdateSetupDownloadRequestOperationCompleted(ByVal arg As Object)
        If (Not (Me.UpdateSetupDownloadRequestCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent UpdateSetupDownloadRequestCompleted(Me, New UpdateSetupDownloadRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
    System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SaveDetailExt", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SaveDetailExt(ByVal info As SoftwareInfo_Ext) As Object
        ' XmlSerializer serializes info from the public fields and properties of SoftwareInfo_Ext
        ' into the single request element.
        Dim results() As Object = Me.Invoke("SaveDetailExt", New Object() {info})
        ' The result is untyped, in the same way as UpdateSetupDownloadRequest.
        Return results(0)
    End Function

    Public Overloads Sub SaveDetailExtAsync(ByVal info As SoftwareInfo_Ext)
        ' Forwards with no user state.
        Me.SaveDetailExtAsync(info, Nothing)
    End Sub

    Public Overloads Sub SaveDetailExtAsync(ByVal info As SoftwareInfo_Ext, ByVal userState As Object)
        If (Me.SaveDetailExtOperationCompleted Is Nothing) Then
            Me.SaveDetailExtOperationCompleted = AddressOf Me.OnSaveDetailExtOperationCompleted
        End If
        ' The info object is serialized when the request is sent. It is not captured at the moment
        ' this call is made.
        Me.InvokeAsync("SaveDetailExt", New Object() {info}, Me.SaveDetailExtOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises SaveDetailExtCompleted once the save request finishes or fails.
    ''' </summary>
    Private Sub OnSaveDetailExtOperationCompleted(ByVal arg As Object)
        If (Not (Me.SaveDetailExtCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SaveDetailExtCompleted(Me, New SaveDetailExtCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
    System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SaveDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SaveDetail(ByVal info As softwareinfo) As Object
        ' Same single-object request shape as SaveDetailExt, but with a softwareinfo argument,
        ' sent to the SaveDetail operation.
        Dim results() As Object = Me.Invoke("SaveDetail", New Object() {info})
        Return results(0)
    End Function

    Public Overloads Sub SaveDetailAsync(ByVal info As softwareinfo)
        ' Forwards with no user state.
        Me.SaveDetailAsync(info, Nothing)
    End Sub

    Public Overloads Sub SaveDetailAsync(ByVal info As softwareinfo, ByVal userState As Object)
        If (Me.SaveDetailOperationCompleted Is Nothing) Then
            ' The callback is cached on the first use of this operation.
            Me.SaveDetailOperationCompleted = AddressOf Me.OnSaveDetailOperationCompleted
        End If
        Me.InvokeAsync("SaveDetail", New Object() {info}, Me.SaveDetailOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises SaveDetailCompleted with the untyped result.
    ''' </summary>
    Private Sub OnSaveDetailOperationCompleted(ByVal arg As Object)
        If (Not (Me.SaveDetailCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SaveDetailCompleted(Me, New SaveDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
    System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LogTdsDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function LogTdsDetail(ByVal info As TDSData, ByRef errorMsg As String) As Object
        ' The argument array carries the caller's current errorMsg, which is serialized as an
        ' element of the request.
        Dim results() As Object = Me.Invoke("LogTdsDetail", New Object() {info, errorMsg})
        ' Index 1 holds the returned value of errorMsg, and it is written back before index 0 is
        ' returned. If Invoke throws, errorMsg keeps the value it had before the call.
        errorMsg = CType(results(1), String)
        ' Index 0 is the untyped main result.
        Return results(0)
    End Function

    ''' <summary>
    ''' The async form takes errorMsg ByVal, so the caller's variable is never updated. The returned
    ''' text reaches only the LogTdsDetailCompleted handler, through its event args.
    ''' </summary>
    Public Overloads Sub LogTdsDetailAsync(ByVal info As TDSData, ByVal errorMsg As String)
        Me.LogTdsDetailAsync(info, errorMsg, Nothing)
    End Sub

    Public Overloads Sub LogTdsDetailAsync(ByVal info As TDSData, ByVal errorMsg As String, ByVal userState As Object)
        If (Me.LogTdsDetailOperationCompleted Is Nothing) Then
            Me.LogTdsDetailOperationCompleted = AddressOf Me.OnLogTdsDetailOperationCompleted
        End If
        ' The two-element array matches the blocking call, so the service receives the same
        ' request in both forms.
        Me.InvokeAsync("LogTdsDetail", New Object() {info, errorMsg}, Me.LogTdsDetailOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises LogTdsDetailCompleted. The event args are built from the full Results array, so both
    ''' indexes are handed on.
    ''' </summary>
    Private Sub OnLogTdsDetailOperationCompleted(ByVal arg As Object)
        If (Not (Me.LogTdsDetailCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent LogTdsDetailCompleted(Me, New LogTdsDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
    System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckD", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function CheckD(ByVal str As String, ByVal forceD As Boolean) As String
        ' str and forceD are sent as two elements in this order. forceD is serialized as an XML
        ' boolean.
        Dim results() As Object = Me.Invoke("CheckD", New Object() {str, forceD})
        ' The reply comes back as a string, and a missing value stays Nothing.
        Return CType(results(0), String)
    End Function

    Public Overloads Sub CheckDAsync(ByVal str As String, ByVal forceD As Boolean)
        ' Forwards with no user state.
        Me.CheckDAsync(str, forceD, Nothing)
    End Sub

    Public Overloads Sub CheckDAsync(ByVal str As String, ByVal forceD As Boolean, ByVal userState As Object)
        If (Me.CheckDOperationCompleted Is Nothing) Then
            Me.CheckDOperationCompleted = AddressOf Me.OnCheckDOperationCompleted
        End If
        ' Starts the CheckD call without blocking and reports back through CheckDCompleted.
        Me.InvokeAsync("CheckD", New Object() {str, forceD}, Me.CheckDOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises CheckDCompleted with the string reply, or with the error if the call failed.
    ''' </summary>
    Private Sub OnCheckDOperationCompleted(ByVal arg As Object)
        If (Not (Me.CheckDCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent CheckDCompleted(Me, New CheckDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
    System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CreateSetupDownloadRequest", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function CreateSetupDownloadRequest() As String
        ' Takes no arguments, so the empty array is sent. Any identifying data must travel in the
        ' AuthHeaderValue header.
        Dim results() As Object = Me.Invoke("CreateSetupDownloadRequest", New Object(-1) {})
        Return CType(results(0), String)
    End Function

    Public Overloads Sub CreateSetupDownloadRequestAsync()
        ' Forwards with no user state.
        Me.CreateSetupDownloadRequestAsync(Nothing)
    End Sub

    Public Overloads Sub CreateSetupDownloadRequestAsync(ByVal userState As Object)
        If (Me.CreateSetupDownloadRequestOperationCompleted Is Nothing) Then
            Me.CreateSetupDownloadRequestOperationCompleted = AddressOf Me.OnCreateSetupDownloadRequestOperationCompleted
        End If
        ' Starts the request without blocking. The string result arrives in
        ' CreateSetupDownloadRequestCompleted.
        Me.InvokeAsync("CreateSetupDownloadRequest", New Object(-1) {}, Me.CreateSetupDownloadRequestOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises CreateSetupDownloadRequestCompleted when the call ends.
    ''' </summary>
    Private Sub OnCreateSetupDownloadRequestOperationCompleted(ByVal arg As Object)
        If (Not (Me.CreateSetupDownloadRequestCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent CreateSetupDownloadRequestCompleted(Me, New CreateSetupDownloadRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
    System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckRequest", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function CheckRequest(ByVal email As String, ByVal mobile As Decimal) As String
        ' mobile is sent as a Decimal here as well, so leading zeros are lost in the same way as
        ' in UpdateSetupDownloadRequest.
        Dim results() As Object = Me.Invoke("CheckRequest", New Object() {email, mobile})
        Return CType(results(0), String)
    End Function

    Public Overloads Sub CheckRequestAsync(ByVal email As String, ByVal mobile As Decimal)
        ' Forwards with no user state.
        Me.CheckRequestAsync(email, mobile, Nothing)
    End Sub

    Public Overloads Sub CheckRequestAsync(ByVal email As String, ByVal mobile As Decimal, ByVal userState As Object)
        If (Me.CheckRequestOperationCompleted Is Nothing) Then
            Me.CheckRequestOperationCompleted = AddressOf Me.OnCheckRequestOperationCompleted
        End If
        ' The argument order email, mobile must match the blocking method.
        Me.InvokeAsync("CheckRequest", New Object() {email, mobile}, Me.CheckRequestOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises CheckRequestCompleted with the string reply.
    ''' </summary>
    Private Sub OnCheckRequestOperationCompleted(ByVal arg As Object)
        If (Not (Me.CheckRequestCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent CheckRequestCompleted(Me, New CheckRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
    System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSrvDate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function GetSrvDate() As String
        ' Takes no arguments. The result comes back as a string rather than a DateTime, so parsing
        ' it, and choosing a culture for that, is left to the caller.
        Dim results() As Object = Me.Invoke("GetSrvDate", New Object(-1) {})
        Return CType(results(0), String)
    End Function

    Public Overloads Sub GetSrvDateAsync()
        ' Forwards with no user state.
        Me.GetSrvDateAsync(Nothing)
    End Sub

    Public Overloads Sub GetSrvDateAsync(ByVal userState As Object)
        If (Me.GetSrvDateOperationCompleted Is Nothing) Then
            Me.GetSrvDateOperationCompleted = AddressOf Me.OnGetSrvDateOperationCompleted
        End If
        ' Starts GetSrvDate without blocking.
        Me.InvokeAsync("GetSrvDate", New Object(-1) {}, Me.GetSrvDateOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises GetSrvDateCompleted with the returned string.
    ''' </summary>
    Private Sub OnGetSrvDateOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetSrvDateCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetSrvDateCompleted(Me, New GetSrvDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
    System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Getnews", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function Getnews(ByVal productid As Short) As String
        ' productid is a Short, so only values from -32768 to 32767 can be sent. Widening its type
        ' would change the XML schema type in the request.
        Dim results() As Object = Me.Invoke("Getnews", New Object() {productid})
        Return CType(results(0), String)
    End Function

    Public Overloads Sub GetnewsAsync(ByVal productid As Short)
        ' Forwards with no user state.
        Me.GetnewsAsync(productid, Nothing)
    End Sub

    Public Overloads Sub GetnewsAsync(ByVal productid As Short, ByVal userState As Object)
        If (Me.GetnewsOperationCompleted Is Nothing) Then
            Me.GetnewsOperationCompleted = AddressOf Me.OnGetnewsOperationCompleted
        End If
        ' The Short is boxed into the argument array, and that boxed value is what gets
        ' serialized.
        Me.InvokeAsync("Getnews", New Object() {productid}, Me.GetnewsOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises GetnewsCompleted with the string reply.
    ''' </summary>
    Private Sub OnGetnewsOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetnewsCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetnewsCompleted(Me, New GetnewsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
    System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetHash", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function GetHash(ByVal Year As String) As String
        ' Year is sent as text, so the service receives it exactly as written and no numeric check
        ' happens on this side.
        Dim results() As Object = Me.Invoke("GetHash", New Object() {Year})
        Return CType(results(0), String)
    End Function

    Public Overloads Sub GetHashAsync(ByVal Year As String)
        ' Forwards with no user state.
        Me.GetHashAsync(Year, Nothing)
    End Sub

    Public Overloads Sub GetHashAsync(ByVal Year As String, ByVal userState As Object)
        If (Me.GetHashOperationCompleted Is Nothing) Then
            Me.GetHashOperationCompleted = AddressOf Me.OnGetHashOperationCompleted
        End If
        ' Starts GetHash without blocking. The result arrives in GetHashCompleted.
        Me.InvokeAsync("GetHash", New Object() {Year}, Me.GetHashOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises GetHashCompleted with the returned string.
    ''' </summary>
    Private Sub OnGetHashOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetHashCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetHashCompleted(Me, New GetHashCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
    System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckLicPeriod", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function CheckLicPeriod(ByVal Key As String) As String
        ' Sends Key unchanged and returns the service's string reply.
        Dim results() As Object = Me.Invoke("CheckLicPeriod", New Object() {Key})
        Return CType(results(0), String)
    End Function

    Public Overloads Sub CheckLicPeriodAsync(ByVal Key As String)
        ' Forwards with no user state.
        Me.CheckLicPeriodAsync(Key, Nothing)
    End Sub

    Public Overloads Sub CheckLicPeriodAsync(ByVal Key As String, ByVal userState As Object)
        If (Me.CheckLicPeriodOperationCompleted Is Nothing) Then
            Me.CheckLicPeriodOperationCompleted = AddressOf Me.OnCheckLicPeriodOperationCompleted
        End If
        ' Starts CheckLicPeriod without blocking.
        Me.InvokeAsync("CheckLicPeriod", New Object() {Key}, Me.CheckLicPeriodOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises CheckLicPeriodCompleted with the string reply.
    ''' </summary>
    Private Sub OnCheckLicPeriodOperationCompleted(ByVal arg As Object)
        If (Not (Me.CheckLicPeriodCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent CheckLicPeriodCompleted(Me, New CheckLicPeriodCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
    System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckModule", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function CheckModule(ByVal Key As String) As Integer
        Dim results() As Object = Me.Invoke("CheckModule", New Object() {Key})
        ' CType to Integer turns a Nothing result into 0 instead of throwing, so an absent value
        ' and a real 0 look the same to the caller.
        Return CType(results(0), Integer)
    End Function

    Public Overloads Sub CheckModuleAsync(ByVal Key As String)
        ' Forwards with no user state.
        Me.CheckModuleAsync(Key, Nothing)
    End Sub

    Public Overloads Sub CheckModuleAsync(ByVal Key As String, ByVal userState As Object)
        If (Me.CheckModuleOperationCompleted Is Nothing) Then
            Me.CheckModuleOperationCompleted = AddressOf Me.OnCheckModuleOperationCompleted
        End If
        ' Starts CheckModule without blocking. The Integer result is handed to
        ' CheckModuleCompleted.
        Me.InvokeAsync("CheckModule", New Object() {Key}, Me.CheckModuleOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises CheckModuleCompleted once the call ends.
    ''' </summary>
    Private Sub OnCheckModuleOperationCompleted(ByVal arg As Object)
        If (Not (Me.CheckModuleCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent CheckModuleCompleted(Me, New CheckModuleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
    System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckSrvNew", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function CheckSrvNew(ByVal Key As String) As String
        ' Same string-in, string-out shape as CheckLicPeriod, but sent to the CheckSrvNew
        ' operation.
        Dim results() As Object = Me.Invoke("CheckSrvNew", New Object() {Key})
        Return CType(results(0), String)
    End Function

    Public Overloads Sub CheckSrvNewAsync(ByVal Key As String)
        ' Forwards with no user state.
        Me.CheckSrvNewAsync(Key, Nothing)
    End Sub

    Public Overloads Sub CheckSrvNewAsync(ByVal Key As String, ByVal userState As Object)
        If (Me.CheckSrvNewOperationCompleted Is Nothing) Then
            Me.CheckSrvNewOperationCompleted = AddressOf Me.OnCheckSrvNewOperationCompleted
        End If
        ' Starts CheckSrvNew without blocking.
        Me.InvokeAsync("CheckSrvNew", New Object() {Key}, Me.CheckSrvNewOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Raises CheckSrvNewCompleted with the string reply.
    ''' </summary>
    Private Sub OnCheckSrvNewOperationCompleted(ByVal arg As Object)
        If (Not (Me.CheckSrvNewCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent CheckSrvNewCompleted(Me, New CheckSrvNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
    System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckvalidityForTDNew", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function CheckvalidityForTDNew(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Key() As Byte) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
        ' The byte array is placed in the argument array as one element and is not split into
        ' separate arguments.
        Dim results() As Object = Me.Invoke("CheckvalidityForTDNew", New Object() {Key})
        ' A Nothing reply stays Nothing through CType, so check for Nothing before reading the
        ' array's length.
        Return CType(results(0), Byte())
    End Function

    Public Overloads Sub CheckvalidityForTDNewAsync(ByVal Key() As Byte)
        ' Forwards with no user state.
        Me.CheckvalidityForTDNewAsync(Key, Nothing)
    End Sub

    Public Overloads Sub CheckvalidityForTDNewAsync(ByVal Key() As Byte, ByVal userState As Object)
        ' The callback is cached on the first use of this operation.
        If (Me.CheckvalidityForTDNewOperationCompleted Is Nothing) Then
            Me.CheckvalidityForTDNewOperationCompleted = AddressOf Me.OnCheckvalidityForTDNewOperationCompleted
        End If
        ' Sends the same base64-encoded Key as the blocking form, but without blocking.
        Me.InvokeAsync("CheckvalidityForTDNew", New Object() {Key}, Me.CheckvalidityForTDNewOperationCompleted, userState)
    End Sub

End Class
End Namespace
