' Event data that carries a focus-move direction, fixed at construction by code in this assembly,
' and a Handled flag that handlers may set.
Imports System
Imports System.Windows.Forms

Namespace WebControlCombo
Public Class FocusChangeEventArgs
    Inherits System.EventArgs
    Protected Friend _direction As DirectionFocus
    Public Handled As Boolean
#Region " Constructors "
    Friend Sub New(ByVal Direction As DirectionFocus)
        Me._direction = Direction
    End Sub
#End Region
#Region " Properties "
    Public ReadOnly Property Direction() As DirectionFocus
        Get
            Return _direction
        End Get
    End Property
#End Region
End Class
End Namespace
