Namespace com.lansavia
    ''' <summary>
    ''' The service UpdateFlash asks for its news text: WebGSTUtil's proxy of the same service, at
    ''' the URL of this part's setting WebControl_com_lansavia_Service1, with the UserDetails
    ''' operation that UpdateFlash calls.
    ''' </summary>
    <System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class Service1
        Inherits WebGSTUtil.com.lansavia.Service1

        Public Sub New()
            MyBase.New()
            Me.Url = My.MySettings.Default.WebControl_com_lansavia_Service1
        End Sub

        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UserDetails", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UserDetails(ByVal id As Integer) As String
            ' The header goes out as the service's own AuthHeader type, which is what its
            ' serializer knows.
            Dim h As WebGSTUtil.com.lansavia.AuthHeader = Me.AuthHeaderValue
            If h IsNot Nothing AndAlso h.GetType() IsNot GetType(WebGSTUtil.com.lansavia.AuthHeader) Then
                Me.AuthHeaderValue = New WebGSTUtil.com.lansavia.AuthHeader With {.UserName = h.UserName, .Password = h.Password}
            End If
            Dim results() As Object = Me.Invoke("UserDetails", New Object() {id})
            Return CType(results(0), String)
        End Function
    End Class
End Namespace
