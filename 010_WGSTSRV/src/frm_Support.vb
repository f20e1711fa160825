''' <summary>
''' Opens a support ticket page maximized in a web browser and pre-selects the "Support / Others"
''' entry in its topicId dropdown. The Navigating and DocumentCompleted handlers keep the current
''' address in lnk. Whenever that address contains the ticket page address, the dropdown's elements
''' are scanned and the matching one is marked selected. Button1 repeats that selection on demand,
''' and all errors are silently ignored.
''' </summary>
Public Class frm_Support
    Dim NavigateURL As String = "ip.support.example/support/upload/open.php"
#Region "  Public Method  "
    Public Sub SendOption()

    End Sub

#End Region
    Private Sub frm_Support_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        WebBrowser1.Navigate(NavigateURL)
    End Sub
    Dim lnk As String = ""
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        Try

            Application.DoEvents()
            Me.Label1.Text = e.Url.ToString
            ' Keeping the last loaded address means a later load of the form navigates there
            ' again.
            NavigateURL = e.Url.ToString
            Try

                lnk = e.Url.ToString
                If (lnk.Trim.Length > 0) Then

                    ' The match is upper-case containment, so added query text or casing
                    ' differences on the ticket page still match.
                    If lnk.Trim.ToUpper.Contains("ip.support.example/support/upload/open.php".Trim.ToUpper) Then
                        With WebBrowser1.Document.GetElementById("topicId")
                            For I As Integer = 0 To .All.Count - 1
                                ' Text is trimmed and upper-cased before comparing, so " support /
                                ' others " matches.
                                If .All.Item(I).InnerText.Trim.ToUpper = "Support / Others".Trim.ToUpper Then
                                    .All.Item(I).SetAttribute("Selected", "true")
                                End If
                            Next
                        End With
                    End If

                End If
            Catch ex As Exception
            End Try
            ' Button1 reads lnk, so it must hold the loaded page's address after this handler.
            lnk = WebBrowser1.Url.ToString

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try

            ' If no page has loaded, lnk is empty and nothing happens.
            If (lnk.Trim.Length > 0) Then

                If lnk.Trim.ToUpper.Contains("ip.support.example/support/upload/open.php".Trim.ToUpper) Then
                    With WebBrowser1.Document.GetElementById("topicId")

                        For I As Integer = 0 To .All.Count - 1
                            If .All.Item(I).InnerText.Trim.ToUpper = "Support / Others".Trim.ToUpper Then
                                .All.Item(I).SetAttribute("Selected", "true")
                            End If
                        Next
                    End With
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub WebBrowser1_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        Try
            ' This runs before the new page loads, so lnk holds the previous address until
            ' DocumentCompleted updates it.
            lnk = WebBrowser1.Url.ToString
        Catch ex As Exception
        End Try
    End Sub
End Class
