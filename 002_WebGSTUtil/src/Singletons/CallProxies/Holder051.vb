Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class Holder051

        ''' <summary>The proxy's background SOAP call; callback runs on completion with its InvokeCompletedEventArgs.</summary>
        Friend Shared Sub bxo(ByVal service As Global.WebGSTUtil.com.lansavia.Service1, ByVal methodName As String, ByVal parameters() As Object, ByVal callback As System.Threading.SendOrPostCallback, ByVal userState As Object)
            service.InvokeOperationAsync(methodName, parameters, callback, userState)
        End Sub
    End Class
End Namespace
