''' <summary>
''' Button1 ends the whole application with End instead of just closing this form.
''' </summary>
Public Class frm_Block

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        End
    End Sub

End Class
