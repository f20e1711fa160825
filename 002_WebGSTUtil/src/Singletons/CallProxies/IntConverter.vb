Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class IntConverter

        ''' <summary>A reply value read as Integer.</summary>
        Friend Shared Function btg(ByVal value As Object) As Integer
            Return CType(value, Integer)
        End Function
    End Class
End Namespace
