''' <summary>
''' The encoded table is not part of this source; this loader exists only so that its callers
''' compile. apq throws NotSupportedException; GetString returns Nothing because its callers read it
''' while a module is initialised (Singletons.ConfigValues), where a throw would break the type's
''' initialisation.
''' </summary>
Friend NotInheritable Class EmbeddedPayload

    Friend Shared Function apq(ByVal id As Integer) As String
        Throw New NotSupportedException("The encoded table is not part of this source.")
    End Function

    Friend Shared Function GetString(ByVal id As Integer) As String
        Return Nothing
    End Function
End Class
