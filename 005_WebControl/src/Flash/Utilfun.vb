Namespace Flash
    Public Module Utilfun
        ''' <summary>
        ''' Does nothing: UpdateFlash calls it where it has nothing to do (its Save button, whose
        ''' speed is already saved on each scroll, and a failed start of the update thread).
        ''' </summary>
        Public Sub doNull(ByVal sender As Object)
        End Sub
    End Module
End Namespace
