Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SingletonHolder348

        ''' <summary>Raises the completion to the handler.</summary>
        Friend Shared Sub efg(ByVal handler As Global.WebGSTUtil.com.lansavia.GetMsgDetailNewCompletedEventHandler, ByVal sender As Object, ByVal e As Global.WebGSTUtil.com.lansavia.GetMsgDetailNewCompletedEventArgs)
            handler.Invoke(sender, e)
        End Sub
    End Class
End Namespace
