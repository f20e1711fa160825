Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class SingletonHolder383

        ''' <summary>A reply value read as String.</summary>
        Friend Shared Function ehy(ByVal value As Object) As String
            Return CType(value, String)
        End Function
    End Class
End Namespace
