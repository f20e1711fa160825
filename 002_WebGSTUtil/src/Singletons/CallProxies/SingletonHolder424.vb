Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SingletonHolder424

        ''' <summary>The user state, handed on as it is.</summary>
        Friend Shared Function ele(ByVal userState As Object) As Object
            Return userState
        End Function
    End Class
End Namespace
