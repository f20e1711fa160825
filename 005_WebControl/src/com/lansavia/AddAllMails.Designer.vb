Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="AddAllMailsSoap", [Namespace]:="HTTP://www.licensing-service.example/services")>  _
    Partial Public Class AddAllMails
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private AddAllMailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Public Sub New()
            MyBase.New
            Me.Url = Global.WebControl.My.MySettings.Default.oblalin_rsp_syronix_com_com_lansavia_AddAllMails
        End Sub
        
        Public Event AddAllMailsCompleted As AddAllMailsCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("HTTP://www.licensing-service.example/services/AddAllMails", RequestNamespace:="HTTP://www.licensing-service.example/services", ResponseNamespace:="HTTP://www.licensing-service.example/services", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AddAllMails(ByVal appName As String, ByVal skey As String, ByVal Description As String, ByVal DebitLimit As Integer, ByVal CreditLimit As Integer)
            Me.Invoke("AddAllMails", New Object() {appName, skey, Description, DebitLimit, CreditLimit})
        End Sub
        
        Public Overloads Sub AddAllMailsAsync(ByVal appName As String, ByVal skey As String, ByVal Description As String, ByVal DebitLimit As Integer, ByVal CreditLimit As Integer)
            Me.AddAllMailsAsync(appName, skey, Description, DebitLimit, CreditLimit, Nothing)
        End Sub
        
        Public Overloads Sub AddAllMailsAsync(ByVal appName As String, ByVal skey As String, ByVal Description As String, ByVal DebitLimit As Integer, ByVal CreditLimit As Integer, ByVal userState As Object)
            If (Me.AddAllMailsOperationCompleted Is Nothing) Then
                Me.AddAllMailsOperationCompleted = AddressOf Me.OnAddAllMailsOperationCompleted
            End If
            Me.InvokeAsync("AddAllMails", New Object() {appName, skey, Description, DebitLimit, CreditLimit}, Me.AddAllMailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddAllMailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddAllMailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddAllMailsCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub AddAllMailsCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
End Namespace
