Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class Holder254

        ''' <summary>The proxy's blocking SOAP call: the reply's values, index 0 the return value.</summary>
        Friend Shared Function cnh(ByVal service As Global.WebGSTUtil.com.lansavia.Service1, ByVal methodName As String, ByVal parameters() As Object) As Object()
            Return service.InvokeOperation(methodName, parameters)
        End Function
    End Class
End Namespace
