Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SingletonHolder173

        ''' <summary>Starts GetVerDetailAsync with the given user state (the proxy's own GetVerDetailAsync overload).</summary>
        Friend Shared Sub drs(ByVal service As Global.WebGSTUtil.com.lansavia.Service1, ByVal str As String, ByVal userState As Object)
            service.GetVerDetailAsync(str, userState)
        End Sub
    End Class
End Namespace
