Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SingletonHolder197

        ''' <summary>Starts GetPayDetailAsync with the given user state (the proxy's own GetPayDetailAsync overload).</summary>
        Friend Shared Sub dto(ByVal service As Global.WebGSTUtil.com.lansavia.Service1, ByVal str As String, ByVal userState As Object)
            service.GetPayDetailAsync(str, userState)
        End Sub
    End Class
End Namespace
