Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SingletonHolder292

        ''' <summary>Starts CheckSrvAsync with the given user state (the proxy's own CheckSrvAsync overload).</summary>
        Friend Shared Sub eaw(ByVal service As Global.WebGSTUtil.com.lansavia.Service1, ByVal Key As String, ByVal userState As Object)
            service.CheckSrvAsync(Key, userState)
        End Sub
    End Class
End Namespace
