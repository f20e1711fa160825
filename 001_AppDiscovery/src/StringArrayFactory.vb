''' <summary>
''' Makes the string arrays whose size comes from the encoded table (IntConstants). The encoded
''' table is not part of this source; this loader exists only so that its callers compile.
''' </summary>
Friend NotInheritable Class StringArrayFactory

    Friend Shared Function Create(ByVal length As Integer) As String()
        Throw New NotSupportedException("The encoded table is not part of this source.")
    End Function
End Class
