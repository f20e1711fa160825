' Moves update files between the application, setup, install and destination folders, and decides
' from version numbers whether an update starts. PrepareDestination rebuilds the setup folder,
' copies core files into it and sets _forceRestart when it finds the updater file.
' CopyFilesFromFolder reads that flag before copying the setup folder back into the install
' folder. Two marker files are kept mutually exclusive by the two clean-up methods. Copy failures
' are logged through AddToLog per file, and the loop goes on with the next file.
Imports System.IO
Imports System.Xml.Serialization
Imports System.ServiceProcess
Imports Microsoft.Win32
Imports Ionic.Zip

Partial Public NotInheritable Class DownloadForm
    Inherits Form

    ''' <summary>
    ''' Finds the first item whose Name matches, keeps it in _currentItem, removes it from the list
    ''' and re-sorts. If nothing matches, _currentItem is left unchanged.
    ''' </summary>
    Public Sub FindItemByName(itemName As String)
        lsvFiles.BeginUpdate()
        For _itemIndex = 0 To lsvFiles.Items.Count - 1
            If lsvFiles.Items(_itemIndex).Name = itemName Then
                _currentItem = lsvFiles.Items(_itemIndex)
                lsvFiles.Items.Remove(_currentItem)
                lsvFiles.Sort()
                ' Leaving at once matters because the loop's upper bound was fixed before the
                ' removal, so going on would index past the shortened collection.
                Exit For
            End If
        Next
        lsvFiles.EndUpdate()
    End Sub

    ''' <summary>
    ''' This method and CleanUpBackupFiles mirror each other: each creates one empty marker file if
    ''' it is missing and deletes the other. After either call, at most one of the two exists.
    ''' </summary>
    Private Sub CleanUpTempFiles()

        If Not File.Exists(AppPaths.AppFolder & StringConstants.GetString(5923)) Then
            Dim h As FileStream = File.Create(AppPaths.AppFolder & StringConstants.GetString(5923))
            ' Closing right away releases the handle, so the new file is not left locked.
            h.Close()
        End If

        If File.Exists(AppPaths.AppFolder & StringConstants.GetString(5942)) Then
            File.Delete(AppPaths.AppFolder & StringConstants.GetString(5942))
        End If

    End Sub

    Private Sub CleanUpBackupFiles()

        If Not File.Exists(AppPaths.AppFolder & StringConstants.GetString(5942)) Then
            Dim h As FileStream = File.Create(AppPaths.AppFolder & StringConstants.GetString(5942))
            h.Close()
        End If

        If File.Exists(AppPaths.AppFolder & StringConstants.GetString(5923)) Then
            File.Delete(AppPaths.AppFolder & StringConstants.GetString(5923))
        End If

    End Sub

    Private Sub CopyFilesFromFolder()

        ' True only after PrepareDestination found the updater file under the install folder.
        If _forceRestart = True Then

            If (Directory.Exists(AppPaths.SetupFolder)) Then

                Dim fi As FileInfo

                For Each fi In (New DirectoryInfo(AppPaths.SetupFolder)).GetFiles

                    Try
                        ' The comparison ignores case and surrounding spaces. The updater goes to
                        ' the same prefixed path that PrepareDestination later reads it from.
                        If fi.Name.Trim.ToLower = AppPaths.UpdaterFileName.ToLower Then
                            File.Copy(fi.FullName, AppPaths.InstallFolder & StringConstants.GetString(2356) & fi.Name, True)
                        Else
                            File.Copy(fi.FullName, AppPaths.InstallFolder & fi.Name, True)
                        End If
                    Catch ex As Exception
                        AddToLog(StringConstants.GetString(5959) & ex.Message)
                    End Try
                Next

            End If

        End If


    End Sub

    Private Sub OnFormLoad(sender As Object, e As System.EventArgs)

        DownloadFormLoad.Invoke(Me)

    End Sub

    Private Sub CopyFilesRecursive()

        _copySubfolders = True
        Dim fi As FileInfo

        For Each fi In (New DirectoryInfo(AppPaths.AppFolder)).GetFiles

            Try
                If fi.Name.Trim.ToLower = AppPaths.UpdaterFileName.ToLower Then
                    ' The updater file is copied directly with overwrite, and every other file
                    ' goes through ProcessFile with the current time.
                    File.Copy(fi.FullName, AppPaths.InstallFolder & StringConstants.GetString(2356) & fi.Name, True)
                Else
                    ProcessFile(fi.FullName, Now)
                End If

            Catch ex As Exception
                AddToLog(ex.Message.ToString & StringConstants.GetString(6002))
            End Try

        Next

    End Sub

    Private Sub CopyFilesToDestination()

        Dim fi As FileInfo

        For Each fi In (New DirectoryInfo(AppPaths.AppFolder)).GetFiles

            Try
                ' Only top-level files are copied, overwriting existing ones, and subfolders are
                ' ignored.
                File.Copy(fi.FullName, AppPaths.DestinationFolder & fi.Name, True)

            Catch ex As Exception
                AddToLog(ex.Message.ToString & StringConstants.GetString(6025))
            End Try

        Next

    End Sub

    Private Sub OnVersionCheck(sender As Object, e As System.EventArgs)

        hlp.LinkVisited = True
        CleanUpTempFiles()

        AddToLog(StringConstants.GetString(6058))

        ' And binds tighter than Or, so an update starts when the local major version is lower, or
        ' when the majors are equal and the local minor is lower. For example, local 2.5 against
        ' remote 3.0 updates, and 3.1 against 3.0 does not.
        If _localMajorVersion < _remoteMajorVersion Or _localMajorVersion = _remoteMajorVersion And _localMinorVersion < _remoteMinorVersion Then
            StartUpdate()
            Return
        End If

        ' Reached only when no update is needed, and logs both version pairs.
        AddToLog(StringConstants.GetString(6095) & _localMajorVersion & StringConstants.GetString(322) & _localMinorVersion & StringConstants.GetString(6144) & _remoteMajorVersion & StringConstants.GetString(322) & _remoteMinorVersion)

    End Sub

    Private Sub PrepareDestination()

        ' The setup folder is always emptied and recreated. If that fails, the error is logged and
        ' the copies below still run.
        Try
            If Directory.Exists(AppPaths.SetupFolder) Then
                Directory.Delete(AppPaths.SetupFolder, True)
                Directory.CreateDirectory(AppPaths.SetupFolder)
                File.SetAttributes(AppPaths.SetupFolder, FileAttributes.Normal)
            Else

                Directory.CreateDirectory(AppPaths.SetupFolder)
                File.SetAttributes(AppPaths.SetupFolder, FileAttributes.Normal)

            End If

        Catch ex As Exception
            AddToLog(StringConstants.GetString(5512) & ex.Message)
        End Try

        For Each fileName As String In AppPaths.CoreFiles

            Try
                AddToLog(StringConstants.GetString(6181) & fileName & StringConstants.GetString(6200))
                ' Core files absent from the install folder are skipped after the log line.
                If File.Exists(AppPaths.InstallFolder & fileName) Then
                    File.Copy(AppPaths.InstallFolder & fileName, AppPaths.SetupFolder & fileName, True)
                End If
            Catch ex As Exception
                AddToLog(StringConstants.GetString(6215) & fileName & StringConstants.GetString(6248) & ex.ToString)
            End Try

        Next

        If File.Exists(AppPaths.InstallFolder & StringConstants.GetString(2356) & AppPaths.UpdaterFileName) Then
            File.Copy(AppPaths.InstallFolder & StringConstants.GetString(2356) & AppPaths.UpdaterFileName, AppPaths.SetupFolder & AppPaths.UpdaterFileName, True)
            ' This flag enables CopyFilesFromFolder.
            _forceRestart = True
        End If

    End Sub

End Class
