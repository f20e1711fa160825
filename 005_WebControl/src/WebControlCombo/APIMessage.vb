' Unpacks a Windows message parameter that holds two 16-bit coordinates into a Point.
Imports System.Windows.Forms
Imports System.Drawing

Namespace WebControlCombo
Public Class APIMessage
#Region " Constructors "
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
    Public Shared Function GetPointFromLParam(ByVal LParam As IntPtr) As System.Drawing.Point
        ' Shifting left and then arithmetically right sign-extends the low 16 bits, so a low word
        ' of 0xFFFF yields x = -1.
        Dim xValue As Integer = (LParam.ToInt32 << 16) >> 16
        Dim yValue As Integer = LParam.ToInt32 >> 16
        Return New System.Drawing.Point(xValue, yValue)
    End Function
End Class
End Namespace
