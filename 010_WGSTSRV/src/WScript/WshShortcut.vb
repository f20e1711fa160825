Imports System.IO
Imports System.Text

Namespace Global.WScript

    ''' <summary>
    ''' Stand-in for the shortcut object of WScript.Shell.CreateShortcut. There are no .lnk files
    ''' here: Save writes the shortcut as a desktop entry (freedesktop format) at FullName.
    ''' </summary>
    Public Class WshShortcut
        Public ReadOnly FullName As String
        Public TargetPath As String = ""
        Public Arguments As String = ""
        Public WindowStyle As Integer = 1
        Public IconLocation As String = ""
        Public Description As String = ""
        Public WorkingDirectory As String = ""

        Public Sub New(ByVal PathLink As String)
            FullName = PathLink
        End Sub

        Public Sub Save()
            Dim entry As New StringBuilder
            entry.AppendLine("[Desktop Entry]")
            entry.AppendLine("Type=Application")
            entry.AppendLine("Name=" & Path.GetFileNameWithoutExtension(FullName))
            entry.AppendLine("Comment=" & Description)
            entry.AppendLine("Exec=mono """ & TargetPath & """ " & Arguments)
            entry.AppendLine("Path=" & WorkingDirectory)
            entry.AppendLine("Icon=" & IconLocation)
            File.WriteAllText(FullName, entry.ToString)
        End Sub
    End Class
End Namespace
