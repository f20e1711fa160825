''' <summary>
''' The encoded table is not part of this source; this loader exists only so that its callers
''' compile.
''' </summary>
Friend NotInheritable Class IntConstants

    Friend Shared Function GetValue(ByVal id As Integer) As Integer
        Throw New NotSupportedException("The encoded table is not part of this source.")
    End Function
End Class
