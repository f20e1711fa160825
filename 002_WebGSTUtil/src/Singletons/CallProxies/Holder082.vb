Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class Holder082

        ''' <summary>Starts CheckvalidityForTDNewAsync with the given user state (the proxy's own CheckvalidityForTDNewAsync overload).</summary>
        Friend Shared Sub bzz(ByVal service As Global.WebGSTUtil.com.lansavia.Service1, ByVal Key As Byte(), ByVal userState As Object)
            service.CheckvalidityForTDNewAsync(Key, userState)
        End Sub
    End Class
End Namespace
