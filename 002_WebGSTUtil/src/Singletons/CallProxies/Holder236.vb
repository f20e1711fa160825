Namespace Global.Singletons

    ''' <summary>
    ''' One of the call proxies of com.lansavia.Service1 (Service1.LicenceCheckOperations.vb): it stands for a call to the
    ''' proxy's own members and does exactly that.
    ''' </summary>
    Friend NotInheritable Class Holder236

        ''' <summary>A reply value read as Boolean.</summary>
        Friend Shared Function clx(ByVal value As Object) As Boolean
            Return CType(value, Boolean)
        End Function
    End Class
End Namespace
