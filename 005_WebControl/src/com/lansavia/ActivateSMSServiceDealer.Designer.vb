Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ActivateSMSServiceDealerSoap", [Namespace]:="HTTP://www.licensing-service.example/services")>  _
    Partial Public Class ActivateSMSServiceDealer
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private ActivateSMSServiceDealerOperationCompleted As System.Threading.SendOrPostCallback
        
        Public Sub New()
            MyBase.New
            Me.Url = Global.WebControl.My.MySettings.Default.oblalin_rsp_syronix_com_com_lansavia_ActivateSMSServiceDealer
        End Sub
        
        Public Event ActivateSMSServiceDealerCompleted As ActivateSMSServiceDealerCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("HTTP://www.licensing-service.example/services/ActivateSMSServiceDealer", RequestNamespace:="HTTP://www.licensing-service.example/services", ResponseNamespace:="HTTP://www.licensing-service.example/services", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateSMSServiceDealer(ByVal Serial As String, ByVal Dealercode As String, ByVal LiceType As String) As String
            Dim results() As Object = Me.Invoke("ActivateSMSServiceDealer", New Object() {Serial, Dealercode, LiceType})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ActivateSMSServiceDealerAsync(ByVal Serial As String, ByVal Dealercode As String, ByVal LiceType As String)
            Me.ActivateSMSServiceDealerAsync(Serial, Dealercode, LiceType, Nothing)
        End Sub
        
        Public Overloads Sub ActivateSMSServiceDealerAsync(ByVal Serial As String, ByVal Dealercode As String, ByVal LiceType As String, ByVal userState As Object)
            If (Me.ActivateSMSServiceDealerOperationCompleted Is Nothing) Then
                Me.ActivateSMSServiceDealerOperationCompleted = AddressOf Me.OnActivateSMSServiceDealerOperationCompleted
            End If
            Me.InvokeAsync("ActivateSMSServiceDealer", New Object() {Serial, Dealercode, LiceType}, Me.ActivateSMSServiceDealerOperationCompleted, userState)
        End Sub
        
        Private Sub OnActivateSMSServiceDealerOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActivateSMSServiceDealerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActivateSMSServiceDealerCompleted(Me, New ActivateSMSServiceDealerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub ActivateSMSServiceDealerCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateSMSServiceDealerCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ActivateSMSServiceDealerCompletedEventArgs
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
