Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SingletonHolder420

        ''' <summary>Starts CheckvalidityForTDAsync with the given user state (the proxy's own CheckvalidityForTDAsync overload).</summary>
        Friend Shared Sub ekw(ByVal service As Global.WebGSTUtil.com.lansavia.Service1, ByVal Key As Byte(), ByVal userState As Object)
            service.CheckvalidityForTDAsync(Key, userState)
        End Sub
    End Class
End Namespace
