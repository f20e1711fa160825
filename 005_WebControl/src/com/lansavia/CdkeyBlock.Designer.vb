Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CdkeyBlockSoap", [Namespace]:="HTTP://www.licensing-service.example/services")>  _
    Partial Public Class CdkeyBlock
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private CdkeyBlockOperationCompleted As System.Threading.SendOrPostCallback
        
        Public Sub New()
            MyBase.New
            Me.Url = Global.WebControl.My.MySettings.Default.oblalin_rsp_syronix_com_com_lansavia_CdkeyBlock
        End Sub
        
        Public Event CdkeyBlockCompleted As CdkeyBlockCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("HTTP://www.licensing-service.example/services/CdkeyBlock", RequestNamespace:="HTTP://www.licensing-service.example/services", ResponseNamespace:="HTTP://www.licensing-service.example/services", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CdkeyBlock(ByVal skey As String) As String
            Dim results() As Object = Me.Invoke("CdkeyBlock", New Object() {skey})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CdkeyBlockAsync(ByVal skey As String)
            Me.CdkeyBlockAsync(skey, Nothing)
        End Sub
        
        Public Overloads Sub CdkeyBlockAsync(ByVal skey As String, ByVal userState As Object)
            If (Me.CdkeyBlockOperationCompleted Is Nothing) Then
                Me.CdkeyBlockOperationCompleted = AddressOf Me.OnCdkeyBlockOperationCompleted
            End If
            Me.InvokeAsync("CdkeyBlock", New Object() {skey}, Me.CdkeyBlockOperationCompleted, userState)
        End Sub
        
        Private Sub OnCdkeyBlockOperationCompleted(ByVal arg As Object)
            If (Not (Me.CdkeyBlockCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CdkeyBlockCompleted(Me, New CdkeyBlockCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub CdkeyBlockCompletedEventHandler(ByVal sender As Object, ByVal e As CdkeyBlockCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CdkeyBlockCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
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
