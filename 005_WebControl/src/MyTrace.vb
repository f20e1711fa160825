''' <summary>
''' Text of an error for a message box: its message followed by its stack trace.
''' </summary>
Public Class MyTrace
    Public Shared Function getTraceStack(ByVal ex As Exception) As String
        Return ex.Message & Environment.NewLine & ex.StackTrace
    End Function
End Class
