''' <summary>
''' Displays a licensing message chosen by a code that SendOption stores, so SendOption must run
''' before the form loads; the button ends the whole application.
''' </summary>
Public Class frm_Duplicate
    Dim _msg As Integer
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        End
    End Sub
    Public Sub SendOption(ByVal MsgType As Integer)

        _msg = MsgType

    End Sub

    Private Sub frm_Duplicate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Any code other than 1 or 2 leaves the label's designer text unchanged.
        If _msg = 2 Then
            Label1.Text = "Your License CD-Key is Invalid"
        ElseIf _msg = 1 Then
            Label1.Text = "You are the victim of software duplicacy"
        End If
    End Sub
End Class
