Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class Holder308

        Friend Shared Function cro(ByVal e As System.Web.Services.Protocols.InvokeCompletedEventArgs) As Object()
            Return e.Results
        End Function
    End Class
End Namespace
