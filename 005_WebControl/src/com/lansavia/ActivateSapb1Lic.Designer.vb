Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ActivateSapb1LicSoap", [Namespace]:="HTTP://www.licensing-service.example/services")>  _
    Partial Public Class ActivateSapb1Lic
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private ActivateSapb1LicOperationCompleted As System.Threading.SendOrPostCallback
        
        Public Sub New()
            MyBase.New
            Me.Url = Global.WebControl.My.MySettings.Default.oblalin_rsp_syronix_com_com_lansavia_ActivateSapb1Lic
        End Sub
        
        Public Event ActivateSapb1LicCompleted As ActivateSapb1LicCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("HTTP://www.licensing-service.example/services/ActivateSapb1Lic", RequestNamespace:="HTTP://www.licensing-service.example/services", ResponseNamespace:="HTTP://www.licensing-service.example/services", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateSapb1Lic(ByVal skey As String, ByVal ComputerName As String, ByVal LicUsers As Integer, ByVal LicBackOfficeUser As Integer, ByVal SillBOUser As Integer, ByVal HRManagerBOUser As Integer, ByVal ProdMfgBOUser As Integer, ByVal AccountantBOUser As Integer, ByVal ProjManBOUser As Integer, ByVal DCRBOUser As Integer, ByVal EdonlyBOuser As Integer, ByVal ProjectionBOUser As Integer) As String
            Dim results() As Object = Me.Invoke("ActivateSapb1Lic", New Object() {skey, ComputerName, LicUsers, LicBackOfficeUser, SillBOUser, HRManagerBOUser, ProdMfgBOUser, AccountantBOUser, ProjManBOUser, DCRBOUser, EdonlyBOuser, ProjectionBOUser})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ActivateSapb1LicAsync(ByVal skey As String, ByVal ComputerName As String, ByVal LicUsers As Integer, ByVal LicBackOfficeUser As Integer, ByVal SillBOUser As Integer, ByVal HRManagerBOUser As Integer, ByVal ProdMfgBOUser As Integer, ByVal AccountantBOUser As Integer, ByVal ProjManBOUser As Integer, ByVal DCRBOUser As Integer, ByVal EdonlyBOuser As Integer, ByVal ProjectionBOUser As Integer)
            Me.ActivateSapb1LicAsync(skey, ComputerName, LicUsers, LicBackOfficeUser, SillBOUser, HRManagerBOUser, ProdMfgBOUser, AccountantBOUser, ProjManBOUser, DCRBOUser, EdonlyBOuser, ProjectionBOUser, Nothing)
        End Sub
        
        Public Overloads Sub ActivateSapb1LicAsync(ByVal skey As String, ByVal ComputerName As String, ByVal LicUsers As Integer, ByVal LicBackOfficeUser As Integer, ByVal SillBOUser As Integer, ByVal HRManagerBOUser As Integer, ByVal ProdMfgBOUser As Integer, ByVal AccountantBOUser As Integer, ByVal ProjManBOUser As Integer, ByVal DCRBOUser As Integer, ByVal EdonlyBOuser As Integer, ByVal ProjectionBOUser As Integer, ByVal userState As Object)
            If (Me.ActivateSapb1LicOperationCompleted Is Nothing) Then
                Me.ActivateSapb1LicOperationCompleted = AddressOf Me.OnActivateSapb1LicOperationCompleted
            End If
            Me.InvokeAsync("ActivateSapb1Lic", New Object() {skey, ComputerName, LicUsers, LicBackOfficeUser, SillBOUser, HRManagerBOUser, ProdMfgBOUser, AccountantBOUser, ProjManBOUser, DCRBOUser, EdonlyBOuser, ProjectionBOUser}, Me.ActivateSapb1LicOperationCompleted, userState)
        End Sub
        
        Private Sub OnActivateSapb1LicOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActivateSapb1LicCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActivateSapb1LicCompleted(Me, New ActivateSapb1LicCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub ActivateSapb1LicCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateSapb1LicCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ActivateSapb1LicCompletedEventArgs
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
