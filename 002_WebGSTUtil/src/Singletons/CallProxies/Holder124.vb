Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class Holder124

        ''' <summary>Starts GetSigAsync with the given user state (the proxy's own GetSigAsync overload).</summary>
        Friend Shared Sub cdf(ByVal service As Global.WebGSTUtil.com.lansavia.Service1, ByVal str As String, ByVal PrintDate As String, ByVal userState As Object)
            service.GetSigAsync(str, PrintDate, userState)
        End Sub
    End Class
End Namespace
