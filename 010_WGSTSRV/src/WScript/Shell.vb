Imports System.Runtime.InteropServices

Namespace Global.WScript

    ''' <summary>
    ''' Stand-in for the Windows Script Host shell object (COM ProgId "WScript.Shell"), which does
    ''' not exist here; CreateObject("WScript.Shell") finds it by this ProgId. It holds only what
    ''' this program calls (DeleteShortCut in ApplicationModule).
    ''' </summary>
    <ProgId("WScript.Shell")>
    Public Class Shell

        ''' <summary>
        ''' The path of a special folder by its name ("Desktop", "MyDocuments", ...), or "" when
        ''' this machine has no such folder.
        ''' </summary>
        Public Function SpecialFolders(ByVal FolderName As String) As String
            Dim folder As Environment.SpecialFolder
            If [Enum].TryParse(FolderName, True, folder) Then
                Return Environment.GetFolderPath(folder)
            End If
            Return ""
        End Function

        Public Function CreateShortcut(ByVal PathLink As String) As WshShortcut
            Return New WshShortcut(PathLink)
        End Function
    End Class
End Namespace
