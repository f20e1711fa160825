' A radio button whose own KeyDown handler responds to the Enter key by calling SendKeys.Send,
' leaving the base control's behaviour otherwise unchanged.
Imports System.windows.forms
Imports System

Public Class WebRadioButton
    Inherits System.Windows.Forms.RadioButton

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Handler For Key Down
    ''' </summary>
    Private Sub OnEnterKeyDown(ByVal sender As System.Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Only Enter triggers the call; the handler ignores every other key.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("")
        End If
    End Sub
End Class
