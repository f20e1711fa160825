Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SingletonHolder268

        ''' <summary>Starts CheckvalidityAsync with the given user state (the proxy's own CheckvalidityAsync overload).</summary>
        Friend Shared Sub dza(ByVal service As Global.WebGSTUtil.com.lansavia.Service1, ByVal Key As Byte(), ByVal userState As Object)
            service.CheckvalidityAsync(Key, userState)
        End Sub
    End Class
End Namespace
