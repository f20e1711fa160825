Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.Scripting

    ''' <summary>
    ''' Stand-in for the Windows Scripting Runtime's FileSystemObject (COM ProgId
    ''' "Scripting.FileSystemObject"), which does not exist here. It holds only what this program
    ''' calls (DeleteShortCut in ApplicationModule) and does that work on the local file system.
    ''' </summary>
    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject

        ''' <summary>
        ''' Deletes the file; like the original, a missing file is an error, and Force also
        ''' deletes a read-only file.
        ''' </summary>
        Public Sub DeleteFile(ByVal FileSpec As String, Optional ByVal Force As Boolean = False)
            If Not File.Exists(FileSpec) Then
                Throw New FileNotFoundException("File not found", FileSpec)
            End If
            If Force Then
                File.SetAttributes(FileSpec, FileAttributes.Normal)
            End If
            File.Delete(FileSpec)
        End Sub
    End Class
End Namespace
