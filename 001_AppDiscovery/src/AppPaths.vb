''' <summary>
''' The updater's caption, version and folders (folder paths end in a path separator; CoreFiles
''' are file names in InstallFolder). Their values are not part of this source and nothing in this
''' part sets them, so they stay empty until a caller does.
''' </summary>
Friend NotInheritable Class AppPaths

    Friend Shared Caption As String = ""
    Friend Shared UpdateVersion As Integer
    Friend Shared AppFolder As String = ""
    Friend Shared SetupFolder As String = ""
    Friend Shared InstallFolder As String = ""
    Friend Shared DestinationFolder As String = ""
    Friend Shared UpdaterFileName As String = ""
    Friend Shared CoreFiles As String() = New String() {}
End Class
