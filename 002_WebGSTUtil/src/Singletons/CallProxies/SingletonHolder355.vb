Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SingletonHolder355

        ''' <summary>Starts GetHashAsync with the given user state (the proxy's own GetHashAsync overload).</summary>
        Friend Shared Sub efu(ByVal service As Global.WebGSTUtil.com.lansavia.Service1, ByVal Year As String, ByVal userState As Object)
            service.GetHashAsync(Year, userState)
        End Sub
    End Class
End Namespace
