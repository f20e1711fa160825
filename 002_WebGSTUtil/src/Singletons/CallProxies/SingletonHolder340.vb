Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SingletonHolder340

        ''' <summary>Starts GetMsgDetailNewAsync with the given user state (the proxy's own GetMsgDetailNewAsync overload).</summary>
        Friend Shared Sub eeq(ByVal service As Global.WebGSTUtil.com.lansavia.Service1, ByVal str As String(), ByVal TemplateId As Integer, ByVal userState As Object)
            service.GetMsgDetailNewAsync(str, TemplateId, userState)
        End Sub
    End Class
End Namespace
