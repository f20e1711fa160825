Imports System.IO
Imports Ionic.Zip

''' <summary>
''' The steps of DownloadForm that its other parts call: the log, the worker that reads the update
''' information and checks the version, and the update itself (the copy steps of DownloadForm.CopySteps.vb
''' in their order).
''' </summary>
Partial Public NotInheritable Class DownloadForm

    ''' <summary>Shows the updater's caption in the bottom label.</summary>
    Private Sub ShowCaption()
        Label2.Text = AppPaths.Caption
    End Sub

    ''' <summary>Appends a dated line to UpdateLog.txt in the program folder.</summary>
    Private Sub WriteToLog(ByVal message As String)
        Try
            File.AppendAllText(Path.Combine(Application.StartupPath, "UpdateLog.txt"), Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & Environment.NewLine)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Shows the message in the status list and writes it to the log.</summary>
    Private Sub AddToLog(ByVal message As String)
        List_status.Items.Add(message)
        List_status.EnsureVisible(List_status.Items.Count - 1)
        WriteToLog(message)
    End Sub

    ''' <summary>
    ''' Installs one downloaded file into InstallFolder: a .zip is extracted there (DotNetZip),
    ''' any other file copied; the installed files get the given time.
    ''' </summary>
    Private Sub ProcessFile(ByVal fileName As String, ByVal fileTime As Date)
        If String.Equals(Path.GetExtension(fileName), ".zip", StringComparison.OrdinalIgnoreCase) Then
            Using zip As ZipFile = ZipFile.Read(fileName)
                For Each entry As ZipEntry In zip
                    entry.Extract(AppPaths.InstallFolder, ExtractExistingFileAction.OverwriteSilently)
                    If Not entry.IsDirectory Then File.SetLastWriteTime(Path.Combine(AppPaths.InstallFolder, entry.FileName), fileTime)
                Next
            End Using
        Else
            Dim target As String = AppPaths.InstallFolder & Path.GetFileName(fileName)
            File.Copy(fileName, target, True)
            File.SetLastWriteTime(target, fileTime)
        End If
    End Sub

    ''' <summary>
    ''' The update: the core files are saved to the setup folder, the downloaded files installed,
    ''' the updater put back, and the backup marker set.
    ''' </summary>
    Private Sub StartUpdate()
        PrepareDestination()
        CopyFilesRecursive()
        CopyFilesFromFolder()
        CleanUpBackupFiles()
    End Sub

    ''' <summary>
    ''' The worker started on Load: reads the update information, then on the form's thread shows
    ''' the version line and runs the version check.
    ''' </summary>
    Private Sub bkwstart_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bkwstart.DoWork
        LoadUpdateInfo()
        Me.Invoke(New UpdateUiCallback(AddressOf AddStatusItem))
        Me.Invoke(New EventHandler(AddressOf OnVersionCheck), Me, EventArgs.Empty)
    End Sub
End Class
