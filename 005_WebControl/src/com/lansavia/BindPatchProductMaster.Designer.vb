Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BindPatchProductMasterSoap", [Namespace]:="HTTP://www.licensing-service.example/services")>  _
    Partial Public Class BindPatchProductMaster
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private BindPatchProductMasterOperationCompleted As System.Threading.SendOrPostCallback
        
        Public Sub New()
            MyBase.New
            Me.Url = Global.WebControl.My.MySettings.Default.oblalin_rsp_syronix_com_com_lansavia_BindPatchProductMaster
        End Sub
        
        Public Event BindPatchProductMasterCompleted As BindPatchProductMasterCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("HTTP://www.licensing-service.example/services/BindPatchProductMaster", RequestNamespace:="HTTP://www.licensing-service.example/services", ResponseNamespace:="HTTP://www.licensing-service.example/services", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BindPatchProductMaster() As System.DateTime
            Dim results() As Object = Me.Invoke("BindPatchProductMaster", New Object(-1) {})
            Return CType(results(0),System.DateTime)
        End Function
        
        Public Overloads Sub BindPatchProductMasterAsync()
            Me.BindPatchProductMasterAsync(Nothing)
        End Sub
        
        Public Overloads Sub BindPatchProductMasterAsync(ByVal userState As Object)
            If (Me.BindPatchProductMasterOperationCompleted Is Nothing) Then
                Me.BindPatchProductMasterOperationCompleted = AddressOf Me.OnBindPatchProductMasterOperationCompleted
            End If
            Me.InvokeAsync("BindPatchProductMaster", New Object(-1) {}, Me.BindPatchProductMasterOperationCompleted, userState)
        End Sub
        
        Private Sub OnBindPatchProductMasterOperationCompleted(ByVal arg As Object)
            If (Not (Me.BindPatchProductMasterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BindPatchProductMasterCompleted(Me, New BindPatchProductMasterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub BindPatchProductMasterCompletedEventHandler(ByVal sender As Object, ByVal e As BindPatchProductMasterCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class BindPatchProductMasterCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.DateTime
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.DateTime)
            End Get
        End Property
    End Class
End Namespace
