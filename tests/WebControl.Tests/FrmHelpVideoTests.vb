Imports System.Reflection
Imports WebControl
Imports Xunit

' Windows Forms under Mono: run under xvfb-run.
Public Class FrmHelpVideoTests

    <Fact>
    Public Sub HindiOnlyTopic_SelectsHindi()
        Using form As New FrmHelpVideo()
            ' What getVideo keeps from the help service: one entry, in Hindi.
            GetType(FrmHelpVideo).GetField("arrVideoDetail", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(form,
                New helpwebtel.videodetail() {New helpwebtel.videodetail With {.Video = "hindi.mp4", .language = "Hindi"}})
            form.Show()
            Dim hindi = CType(form.Controls.Find("rdbtnHindi", True)(0), RadioButton)
            Assert.True(hindi.Checked)
        End Using
    End Sub
End Class
