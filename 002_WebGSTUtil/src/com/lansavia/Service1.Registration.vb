Namespace com.lansavia

    Partial Public Class Service1

        ''' <summary>
        ''' The activation details of a CD key (key parts joined by "~") for the registration dialog:
        ''' the service's getMan operation, which takes that text and answers a ManDetails.
        ''' </summary>
        Public Function GetManDetails(ByVal txt As String) As ManDetails
            Return Me.getMan(txt)
        End Function

        ''' <summary>
        ''' The online authorisation of a registered CD key for a product ("MULTIUSER"); the reply is
        ''' an XML document as text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"), _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Proauth2020", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Proauth2020(ByVal CDKey As String, ByVal Product As String) As String
            Dim results() As Object = Me.Invoke("Proauth2020", New Object() {CDKey, Product})
            Return CType(results(0), String)
        End Function
    End Class
End Namespace
