Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SingletonHolder364

        ''' <summary>Starts GetMsgDetailAsync with the given user state (the proxy's own GetMsgDetailAsync overload).</summary>
        Friend Shared Sub egm(ByVal service As Global.WebGSTUtil.com.lansavia.Service1, ByVal str As String(), ByVal userState As Object)
            service.GetMsgDetailAsync(str, userState)
        End Sub
    End Class
End Namespace
