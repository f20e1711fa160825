Namespace WebControlCombo
    ''' <summary>
    ''' Small value helpers of the multi-column combo's collections.
    ''' </summary>
    Friend NotInheritable Class Common
        ''' <summary>
        ''' Nothing to text: returns "" for Nothing, the string itself otherwise.
        ''' </summary>
        Friend Shared Function n2t(ByVal Value As String) As String
            If Value Is Nothing Then Return String.Empty
            Return Value
        End Function
    End Class
End Namespace
