Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SingletonHolder188

        ''' <summary>Starts CheckModuleAsync with the given user state (the proxy's own CheckModuleAsync overload).</summary>
        Friend Shared Sub dsw(ByVal service As Global.WebGSTUtil.com.lansavia.Service1, ByVal Key As String, ByVal userState As Object)
            service.CheckModuleAsync(Key, userState)
        End Sub
    End Class
End Namespace
