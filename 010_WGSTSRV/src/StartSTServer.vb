''' <summary>
''' Entry point that sets the global revision and token numbers to 1 and 3, then tries to force the
''' short date format. A failure there is logged to Log.txt and startup goes on.
''' CheckApplicationType runs next, and only then does the frm_Splash message loop start.
''' </summary>
Module StartSTServer
    Sub Main()
        Glb_Pub_RevNo = 1
        Glb_Pub_TokenNo = 3
        Try
            SetDateFormattoShort()
        Catch ex As Exception
            WriteErrorLog("SetShortDateFormat " & ex.Message.ToString)
        End Try
        CheckApplicationType()
        Application.Run(New frm_Splash)
    End Sub
End Module
