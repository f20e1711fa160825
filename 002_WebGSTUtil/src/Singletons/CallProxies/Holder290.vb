Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class Holder290

        Friend Shared Function cqc(ByVal e As System.Web.Services.Protocols.InvokeCompletedEventArgs) As System.Exception
            Return e.Error
        End Function
    End Class
End Namespace
