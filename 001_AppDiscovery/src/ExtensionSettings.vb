''' <summary>
''' The extension assemblies that DownloadForm loads (file names, relative to the program folder).
''' No extension ships with this part, so the list is empty.
''' </summary>
Friend NotInheritable Class ExtensionSettings

    Friend Shared ReadOnly Extensions As New List(Of String)
End Class
