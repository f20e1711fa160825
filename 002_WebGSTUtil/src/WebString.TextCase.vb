Partial Public Class WebString

    ''' <summary>ConvertCase under the name WebTextBox calls.</summary>
    Public Function TextCase(ByVal STR As String, ByVal [StrFormat] As WebGSTUtil.WebString.StringCase) As String
        Return Me.ConvertCase(STR, StrFormat)
    End Function
End Class
