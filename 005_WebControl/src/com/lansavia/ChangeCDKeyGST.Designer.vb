Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ChangeCDKeyGSTSoap", [Namespace]:="HTTP://www.licensing-service.example/services")>  _
    Partial Public Class ChangeCDKeyGST
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private ChangeCDKeyGSTOperationCompleted As System.Threading.SendOrPostCallback
        
        Public Sub New()
            MyBase.New
            Me.Url = Global.WebControl.My.MySettings.Default.oblalin_rsp_syronix_com_com_lansavia_ChangeCDKeyGST
        End Sub
        
        Public Event ChangeCDKeyGSTCompleted As ChangeCDKeyGSTCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("HTTP://www.licensing-service.example/services/ChangeCDKeyGST", RequestNamespace:="HTTP://www.licensing-service.example/services", ResponseNamespace:="HTTP://www.licensing-service.example/services", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangeCDKeyGST(ByVal oldcdkey As String, ByVal newcdkey As String, ByVal skey As String, ByVal ComputerName As String) As String
            Dim results() As Object = Me.Invoke("ChangeCDKeyGST", New Object() {oldcdkey, newcdkey, skey, ComputerName})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ChangeCDKeyGSTAsync(ByVal oldcdkey As String, ByVal newcdkey As String, ByVal skey As String, ByVal ComputerName As String)
            Me.ChangeCDKeyGSTAsync(oldcdkey, newcdkey, skey, ComputerName, Nothing)
        End Sub
        
        Public Overloads Sub ChangeCDKeyGSTAsync(ByVal oldcdkey As String, ByVal newcdkey As String, ByVal skey As String, ByVal ComputerName As String, ByVal userState As Object)
            If (Me.ChangeCDKeyGSTOperationCompleted Is Nothing) Then
                Me.ChangeCDKeyGSTOperationCompleted = AddressOf Me.OnChangeCDKeyGSTOperationCompleted
            End If
            Me.InvokeAsync("ChangeCDKeyGST", New Object() {oldcdkey, newcdkey, skey, ComputerName}, Me.ChangeCDKeyGSTOperationCompleted, userState)
        End Sub
        
        Private Sub OnChangeCDKeyGSTOperationCompleted(ByVal arg As Object)
            If (Not (Me.ChangeCDKeyGSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ChangeCDKeyGSTCompleted(Me, New ChangeCDKeyGSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub ChangeCDKeyGSTCompletedEventHandler(ByVal sender As Object, ByVal e As ChangeCDKeyGSTCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ChangeCDKeyGSTCompletedEventArgs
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
