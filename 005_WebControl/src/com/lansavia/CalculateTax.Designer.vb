Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CalculateTaxSoap", [Namespace]:="HTTP://www.licensing-service.example/services")>  _
    Partial Public Class CalculateTax
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private CalculateTaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Public Sub New()
            MyBase.New
            Me.Url = Global.WebControl.My.MySettings.Default.oblalin_rsp_syronix_com_com_lansavia_CalculateTax
        End Sub
        
        Public Event CalculateTaxCompleted As CalculateTaxCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("HTTP://www.licensing-service.example/services/CalculateTax", RequestNamespace:="HTTP://www.licensing-service.example/services", ResponseNamespace:="HTTP://www.licensing-service.example/services", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CalculateTax(ByVal skey As String, ByVal ComputerName As String, ByVal amount As Decimal, ByVal flag As Decimal, ByVal mch As String, ByVal mgstb As String) As String
            Dim results() As Object = Me.Invoke("CalculateTax", New Object() {skey, ComputerName, amount, flag, mch, mgstb})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CalculateTaxAsync(ByVal skey As String, ByVal ComputerName As String, ByVal amount As Decimal, ByVal flag As Decimal, ByVal mch As String, ByVal mgstb As String)
            Me.CalculateTaxAsync(skey, ComputerName, amount, flag, mch, mgstb, Nothing)
        End Sub
        
        Public Overloads Sub CalculateTaxAsync(ByVal skey As String, ByVal ComputerName As String, ByVal amount As Decimal, ByVal flag As Decimal, ByVal mch As String, ByVal mgstb As String, ByVal userState As Object)
            If (Me.CalculateTaxOperationCompleted Is Nothing) Then
                Me.CalculateTaxOperationCompleted = AddressOf Me.OnCalculateTaxOperationCompleted
            End If
            Me.InvokeAsync("CalculateTax", New Object() {skey, ComputerName, amount, flag, mch, mgstb}, Me.CalculateTaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnCalculateTaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.CalculateTaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CalculateTaxCompleted(Me, New CalculateTaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub CalculateTaxCompletedEventHandler(ByVal sender As Object, ByVal e As CalculateTaxCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CalculateTaxCompletedEventArgs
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
