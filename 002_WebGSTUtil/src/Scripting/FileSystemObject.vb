Namespace Global.Scripting

    ''' <summary>
    ''' Stand-in for the Windows Scripting Runtime's FileSystemObject (there is no COM here), with
    ''' only the members this part calls, doing the work through System.IO. Friend, so it does not
    ''' clash with the server program's own Scripting.FileSystemObject.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")> _
    Friend Class FileSystemObject

        Public Function FileExists(ByVal FileSpec As String) As Boolean
            Return System.IO.File.Exists(FileSpec)
        End Function

        ''' <summary>Force also deletes a read-only file, as the Scripting Runtime does.</summary>
        Public Sub DeleteFile(ByVal FileSpec As String, Optional ByVal Force As Boolean = False)
            If Not System.IO.File.Exists(FileSpec) Then
                Throw New System.IO.FileNotFoundException("File not found", FileSpec)
            End If
            If Force Then
                System.IO.File.SetAttributes(FileSpec, System.IO.FileAttributes.Normal)
            End If
            System.IO.File.Delete(FileSpec)
        End Sub

        ''' <summary>
        ''' Creates the file and opens it for writing; Overwrite False fails on an existing file,
        ''' Unicode True writes UTF-16, otherwise the system's ANSI code page.
        ''' </summary>
        Public Function CreateTextFile(ByVal FileName As String, Optional ByVal Overwrite As Boolean = True, Optional ByVal Unicode As Boolean = False) As TextStream
            Dim mode As System.IO.FileMode = If(Overwrite, System.IO.FileMode.Create, System.IO.FileMode.CreateNew)
            Dim fs As New System.IO.FileStream(FileName, mode, System.IO.FileAccess.Write)
            Dim enc As System.Text.Encoding = If(Unicode, System.Text.Encoding.Unicode, System.Text.Encoding.Default)
            Return New TextStream(New System.IO.StreamWriter(fs, enc))
        End Function
    End Class
End Namespace
