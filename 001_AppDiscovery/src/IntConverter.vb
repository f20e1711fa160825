''' <summary>
''' Converts the text of a settings node to a number, as its callers read it. The encoded table is
''' not part of this source; this helper of the loaders exists only so that its callers compile.
''' </summary>
Friend NotInheritable Class IntConverter

    Friend Shared Function Convert(ByVal value As String) As Integer
        Throw New NotSupportedException("The encoded table is not part of this source.")
    End Function
End Class
