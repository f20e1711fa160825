Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ActivateFinSysLicSoap", [Namespace]:="HTTP://www.licensing-service.example/services")>  _
    Partial Public Class ActivateFinSysLic
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private ActivateFinSysLicOperationCompleted As System.Threading.SendOrPostCallback
        
        Public Sub New()
            MyBase.New
            Me.Url = Global.WebControl.My.MySettings.Default.oblalin_rsp_syronix_com_com_lansavia_ActivateFinSysLic
        End Sub
        
        Public Event ActivateFinSysLicCompleted As ActivateFinSysLicCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("HTTP://www.licensing-service.example/services/ActivateFinSysLic", RequestNamespace:="HTTP://www.licensing-service.example/services", ResponseNamespace:="HTTP://www.licensing-service.example/services", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateFinSysLic(ByVal sKey As String, ByVal ComputerName As String, ByVal noofusers As Integer) As String
            Dim results() As Object = Me.Invoke("ActivateFinSysLic", New Object() {sKey, ComputerName, noofusers})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ActivateFinSysLicAsync(ByVal sKey As String, ByVal ComputerName As String, ByVal noofusers As Integer)
            Me.ActivateFinSysLicAsync(sKey, ComputerName, noofusers, Nothing)
        End Sub
        
        Public Overloads Sub ActivateFinSysLicAsync(ByVal sKey As String, ByVal ComputerName As String, ByVal noofusers As Integer, ByVal userState As Object)
            If (Me.ActivateFinSysLicOperationCompleted Is Nothing) Then
                Me.ActivateFinSysLicOperationCompleted = AddressOf Me.OnActivateFinSysLicOperationCompleted
            End If
            Me.InvokeAsync("ActivateFinSysLic", New Object() {sKey, ComputerName, noofusers}, Me.ActivateFinSysLicOperationCompleted, userState)
        End Sub
        
        Private Sub OnActivateFinSysLicOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActivateFinSysLicCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActivateFinSysLicCompleted(Me, New ActivateFinSysLicCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub ActivateFinSysLicCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateFinSysLicCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ActivateFinSysLicCompletedEventArgs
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
