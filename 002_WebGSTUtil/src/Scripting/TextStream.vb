Namespace Global.Scripting

    ''' <summary>
    ''' Stand-in for the Scripting Runtime's TextStream, as FileSystemObject.CreateTextFile returns
    ''' it: a text file open for writing.
    ''' </summary>
    Friend Class TextStream

        Private ReadOnly _writer As System.IO.TextWriter

        Friend Sub New(ByVal writer As System.IO.TextWriter)
            _writer = writer
        End Sub

        ''' <summary>Writes the text and a CR LF line end, as the Scripting Runtime does.</summary>
        Public Sub WriteLine(Optional ByVal Text As String = "")
            _writer.Write(Text & vbCrLf)
        End Sub

        Public Sub Close()
            _writer.Close()
        End Sub
    End Class
End Namespace
