''' <summary>
''' The encoded table is not part of this source; this loader exists only so that its callers
''' compile. aom, epx and epy throw NotSupportedException; GetInt32 returns 0 because its callers
''' read it while a module is initialised (Singletons.ConfigValues), where a throw would break the
''' type's initialisation.
''' </summary>
Friend NotInheritable Class ResourceHolder

    Friend Shared Function aom(ByVal id As Integer) As Integer
        Throw New NotSupportedException("The encoded table is not part of this source.")
    End Function

    Friend Shared Function epx(ByVal id As Integer) As Single
        Throw New NotSupportedException("The encoded table is not part of this source.")
    End Function

    Friend Shared Function epy(ByVal id As Integer) As Double
        Throw New NotSupportedException("The encoded table is not part of this source.")
    End Function

    Friend Shared Function GetInt32(ByVal id As Integer) As Integer
        Return 0
    End Function
End Class
