Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SingletonHolder415

        Friend Shared Function ekm(ByVal e As System.Web.Services.Protocols.InvokeCompletedEventArgs) As Object
            Return e.UserState
        End Function
    End Class
End Namespace
