Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SingletonHolder252

        ''' <summary>Raises the completion to the handler.</summary>
        Friend Shared Sub dxu(ByVal handler As Global.WebGSTUtil.com.lansavia.updatevalidityForTDCompletedEventHandler, ByVal sender As Object, ByVal e As Global.WebGSTUtil.com.lansavia.updatevalidityForTDCompletedEventArgs)
            handler.Invoke(sender, e)
        End Sub
    End Class
End Namespace
