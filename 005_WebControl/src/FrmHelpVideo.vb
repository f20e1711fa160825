''' <summary>
''' Shows a help video for one topic in an embedded browser and lets the user switch between its
''' English and Hindi versions. The video data comes from one of two places. getVideo fills
''' arrVideoDetail with the list the web service returns, and settingBeforeRunVideo fills
''' objvideoDetail with a single source. Load reads whatever state was set before the form opens,
''' enables the language buttons that match the data, and then calls ShowVideo. ShowVideo builds a
''' small HTML page with the chosen video's source in it. The two radio-button handlers call
''' ShowVideo again, so changing the language redraws the page.
''' </summary>
Public Class FrmHelpVideo

    ''' <summary>
    ''' Videos returned by the web service for one topic, one entry per language, and Nothing until
    ''' getVideo succeeds.
    ''' </summary>
    Dim arrVideoDetail() As helpwebtel.videodetail
    ''' <summary>
    ''' A single video set by settingBeforeRunVideo, which ShowVideo uses only when arrVideoDetail
    ''' holds no entries.
    ''' </summary>
    Dim objvideoDetail As New helpwebtel.videodetail
    Private Sub RefreshBrowsers(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If arrVideoDetail IsNot Nothing Then
            If arrVideoDetail.Length > 0 Then
                ' Both buttons start disabled and are enabled again only for languages found in
                ' the list, compared in lower case.
                rdbtnEng.Enabled = False
                rdbtnHindi.Enabled = False
                For Each videoD As helpwebtel.videodetail In arrVideoDetail
                    If videoD.language.ToLower = "english" Then
                        rdbtnEng.Enabled = True
                    ElseIf videoD.language.ToLower = "hindi" Then
                        rdbtnHindi.Enabled = True
                    End If
                Next
                ' When Hindi is the only language present, it is selected so ShowVideo picks the
                ' Hindi entry instead of its English default.
                If Not rdbtnEng.Enabled AndAlso rdbtnHindi.Enabled Then
                    rdbtnHindi.Checked = True
                End If
                ' A list with one entry offers no choice, so the whole language group is locked.
                If arrVideoDetail.Length = 1 Then
                    GroupBox1.Enabled = False
                End If
            End If
        End If
        ShowVideo()
    End Sub
    Public Function getVideo(TopicID As Integer)
        Dim obj As helpwebtel.WebHelpService = New helpwebtel.WebHelpService
        Try
            ' If the call fails, the array keeps its previous value and the error is shown in a
            ' message box instead of being thrown.
            arrVideoDetail = obj.GetVideo(TopicID)
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.ToString(), "Error")
        End Try
    End Function
    ''' <summary>
    ''' Picks the source whose language matches the checked button and appends it to a fixed HTML
    ''' header in the browser. If several entries share that language, the last one wins, and with
    ''' no match srcVideo stays empty.
    ''' </summary>
    Private Function ShowVideo()
        Dim srcVideo As String = ""
        Dim lang As String = "english"
        If rdbtnHindi.Checked = True Then
            lang = "hindi"
        End If
        If (arrVideoDetail Is Nothing OrElse arrVideoDetail.Length > 0) Or (objvideoDetail IsNot Nothing AndAlso objvideoDetail.Video IsNot Nothing AndAlso objvideoDetail.Video <> "") Then
            If arrVideoDetail IsNot Nothing AndAlso arrVideoDetail.Length > 0 Then
                For Each videoD As helpwebtel.videodetail In arrVideoDetail
                    If videoD.language.ToLower = lang Then
                        srcVideo = videoD.Video
                    ElseIf videoD.language.ToLower = lang Then
                        srcVideo = videoD.Video
                    End If
                Next
            ElseIf objvideoDetail IsNot Nothing AndAlso objvideoDetail.Video IsNot Nothing Then
                If objvideoDetail.Video <> "" Then
                    GroupBox1.Enabled = True
                    srcVideo = objvideoDetail.Video
                End If
            End If
            Dim strhtml As String
            strhtml = "<html><head><meta http-equiv=""Content-Type"" content=""text/html; charset=UTF-8""><title>YouVideo</title>"
            strhtml += "<style type=""text/css"">body,td,th {font-family: Raleway, Arial, Helvetica, sans-serif;font-size: 14px;}body {margin-left: 0px;margin-top: 0px;}</style></head>"
            strhtml += "<body bgcolor=""#FFFFFF""><table width=""100%"" border=""0"" cellspacing=""0"" cellpadding=""0"">    <tr>"
            strhtml += "<td><p style=""text-align:center"">"
            Try
                ' Only the text before the first question mark is kept, so "abc?x=1" becomes
                ' "abc". If this fails, the trace is shown and the form closes.
                WebBrowser1.DocumentText = strhtml & srcVideo.Split("?"c)(0).Replace("!<%#%>!>", "")
            Catch ex As Exception
                MessageBox.Show(MyTrace.getTraceStack(ex), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End Try
        End If
        Return Nothing
    End Function
    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub
    Private Sub BrowserDocumentCompleted(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted

    End Sub
    ''' <summary>
    ''' Each change of either button calls ShowVideo, so one click can redraw the page more than
    ''' once.
    ''' </summary>
    Private Sub rdbtnHindi_CheckedChanged(sender As Object, e As EventArgs) Handles rdbtnHindi.CheckedChanged
        WebBrowser1.ScrollBarsEnabled = True
        If rdbtnEng.Checked Then
            rdbtnHindi.Checked = False
            ShowVideo()
        Else
            ShowVideo()
            rdbtnEng.Checked = False
        End If
    End Sub

    Private Sub rdbtnEng_CheckedChanged(sender As Object, e As EventArgs) Handles rdbtnEng.CheckedChanged
        If rdbtnEng.Checked Then
            rdbtnEng.Checked = True
            rdbtnHindi.Checked = False
            ShowVideo()
        Else
            rdbtnEng.Checked = False
            rdbtnHindi.Checked = True
            ShowVideo()
        End If

    End Sub

    Private Sub FrmHelpVideo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub FrmHelpVideo_FormClosing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            WebBrowser1.Stop()
            ' Any error while shutting down is ignored so that closing always goes ahead.
            WebBrowser1 = Nothing
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Stores a single video for callers that skip the topic lookup. Any language other than
    ''' exactly "Hindi" (case-sensitive) is stored as english.
    ''' </summary>
    Public Function settingBeforeRunVideo(src As String, language As String)
        Dim lang As String = "english"
        If language = "Hindi" Then
            lang = "hindi"
        End If
        objvideoDetail.Video = src
        objvideoDetail.language = lang
    End Function
End Class
