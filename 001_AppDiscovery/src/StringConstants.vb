''' <summary>
''' The encoded table is not part of this source; this loader exists only so that its callers
''' compile.
''' </summary>
Friend NotInheritable Class StringConstants

    Friend Shared Function GetString(ByVal id As Integer) As String
        Throw New NotSupportedException("The encoded table is not part of this source.")
    End Function
End Class
