Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ActivateSenderIDSoap", [Namespace]:="HTTP://www.licensing-service.example/services")>  _
    Partial Public Class ActivateSenderID
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private ActivateSenderIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Public Sub New()
            MyBase.New
            Me.Url = Global.WebControl.My.MySettings.Default.oblalin_rsp_syronix_com_com_lansavia_ActivateSenderID
        End Sub
        
        Public Event ActivateSenderIDCompleted As ActivateSenderIDCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("HTTP://www.licensing-service.example/services/ActivateSenderID", RequestNamespace:="HTTP://www.licensing-service.example/services", ResponseNamespace:="HTTP://www.licensing-service.example/services", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateSenderID(ByVal iRegKey As String, ByVal Serial As String, ByVal applicationname As String) As String
            Dim results() As Object = Me.Invoke("ActivateSenderID", New Object() {iRegKey, Serial, applicationname})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ActivateSenderIDAsync(ByVal iRegKey As String, ByVal Serial As String, ByVal applicationname As String)
            Me.ActivateSenderIDAsync(iRegKey, Serial, applicationname, Nothing)
        End Sub
        
        Public Overloads Sub ActivateSenderIDAsync(ByVal iRegKey As String, ByVal Serial As String, ByVal applicationname As String, ByVal userState As Object)
            If (Me.ActivateSenderIDOperationCompleted Is Nothing) Then
                Me.ActivateSenderIDOperationCompleted = AddressOf Me.OnActivateSenderIDOperationCompleted
            End If
            Me.InvokeAsync("ActivateSenderID", New Object() {iRegKey, Serial, applicationname}, Me.ActivateSenderIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnActivateSenderIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActivateSenderIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActivateSenderIDCompleted(Me, New ActivateSenderIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub ActivateSenderIDCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateSenderIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ActivateSenderIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
