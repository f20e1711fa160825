Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SchemaHolder

        ''' <summary>Starts GetSigFromByteAsync with the given user state (the proxy's own GetSigFromByteAsync overload).</summary>
        Friend Shared Sub epi(ByVal service As Global.WebGSTUtil.com.lansavia.Service1, ByVal byt As Byte(), ByVal PrintDate As String, ByVal userState As Object)
            service.GetSigFromByteAsync(byt, PrintDate, userState)
        End Sub
    End Class
End Namespace
