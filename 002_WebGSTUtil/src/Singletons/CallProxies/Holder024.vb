Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class Holder024

        ''' <summary>Starts CheckLicPeriodAsync with the given user state (the proxy's own CheckLicPeriodAsync overload).</summary>
        Friend Shared Sub bvm(ByVal service As Global.WebGSTUtil.com.lansavia.Service1, ByVal Key As String, ByVal userState As Object)
            service.CheckLicPeriodAsync(Key, userState)
        End Sub
    End Class
End Namespace
