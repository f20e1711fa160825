Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SingletonHolder189

        ''' <summary>Builds the completion's event arguments from the call's results, error, cancellation and user state.</summary>
        Friend Shared Function dsy(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object) As Global.WebGSTUtil.com.lansavia.GetVerDetailCompletedEventArgs
            Return New Global.WebGSTUtil.com.lansavia.GetVerDetailCompletedEventArgs(results, exception, cancelled, userState)
        End Function
    End Class
End Namespace
