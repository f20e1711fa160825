Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CHKSTSoap", [Namespace]:="HTTP://www.licensing-service.example/services")>  _
    Partial Public Class CHKST
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private CHKSTOperationCompleted As System.Threading.SendOrPostCallback
        
        Public Sub New()
            MyBase.New
            Me.Url = Global.WebControl.My.MySettings.Default.oblalin_rsp_syronix_com_com_lansavia_CHKST
        End Sub
        
        Public Event CHKSTCompleted As CHKSTCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("HTTP://www.licensing-service.example/services/CHKST", RequestNamespace:="HTTP://www.licensing-service.example/services", ResponseNamespace:="HTTP://www.licensing-service.example/services", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CHKST(ByVal skey As String, ByVal ComputerName As String) As String
            Dim results() As Object = Me.Invoke("CHKST", New Object() {skey, ComputerName})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CHKSTAsync(ByVal skey As String, ByVal ComputerName As String)
            Me.CHKSTAsync(skey, ComputerName, Nothing)
        End Sub
        
        Public Overloads Sub CHKSTAsync(ByVal skey As String, ByVal ComputerName As String, ByVal userState As Object)
            If (Me.CHKSTOperationCompleted Is Nothing) Then
                Me.CHKSTOperationCompleted = AddressOf Me.OnCHKSTOperationCompleted
            End If
            Me.InvokeAsync("CHKST", New Object() {skey, ComputerName}, Me.CHKSTOperationCompleted, userState)
        End Sub
        
        Private Sub OnCHKSTOperationCompleted(ByVal arg As Object)
            If (Not (Me.CHKSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CHKSTCompleted(Me, New CHKSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub CHKSTCompletedEventHandler(ByVal sender As Object, ByVal e As CHKSTCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CHKSTCompletedEventArgs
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
