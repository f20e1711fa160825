' Paint event arguments with an extra public Handled flag that handlers can set.
Namespace WebControlCombo

    Public Class PaintExEventArgs
        Inherits PaintEventArgs

        Public Handled As Boolean

        Public Sub New(g As Graphics, ClipRectangle As Rectangle)
            MyBase.New(g, ClipRectangle)
        End Sub
    End Class

End Namespace
