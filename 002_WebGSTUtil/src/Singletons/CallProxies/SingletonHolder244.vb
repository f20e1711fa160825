Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SingletonHolder244

        ''' <summary>Starts updatevalidityForTDAsync with the given user state (the proxy's own updatevalidityForTDAsync overload).</summary>
        Friend Shared Sub dxe(ByVal service As Global.WebGSTUtil.com.lansavia.Service1, ByVal pNO As String, ByVal AssName As String, ByVal userState As Object)
            service.updatevalidityForTDAsync(pNO, AssName, userState)
        End Sub
    End Class
End Namespace
