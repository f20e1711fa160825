Namespace WebControlCombo
    Partial Public Structure MultiColumnRECTANG
        ''' <summary>
        ''' The edge rectangle as a Rectangle: the same conversion as APIWindow.ConvertRECTtoRectangle.
        ''' </summary>
        Public Shared Function ToRectangle(ByVal Rect As MultiColumnRECTANG) As Rectangle
            Return APIWindow.ConvertRECTtoRectangle(Rect)
        End Function
    End Structure
End Namespace
