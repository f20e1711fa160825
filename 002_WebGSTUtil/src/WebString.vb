''' <summary>
''' Converts a string's case through StrConv according to a StringCase value, and returns the input
''' unchanged for Normal and Numeric.
''' </summary>
Public Class WebString

    Dim mErrorMessage As String = ""
    Public Enum StringCase
        Normal = 0
        ProperCase = 1
        UpperCase = 2
        ''' <summary>
        ''' Upper shares the value 2 with UpperCase, so either name takes the uppercase branch.
        ''' </summary>
        Upper = UpperCase
        LowerCase = 3
        Numeric = 5
    End Enum

    Public Function ConvertCase(ByVal STR As String, ByVal [StrFormat] As WebGSTUtil.WebString.StringCase) As String
        Select Case StrFormat
            Case WebGSTUtil.WebString.StringCase.Normal
                Return STR
            Case WebGSTUtil.WebString.StringCase.LowerCase
                Return StrConv(STR, VbStrConv.Lowercase)
            Case WebGSTUtil.WebString.StringCase.UpperCase
                Return StrConv(STR, VbStrConv.Uppercase)
            Case WebGSTUtil.WebString.StringCase.ProperCase
                Return StrConv(STR, VbStrConv.ProperCase)
            Case WebGSTUtil.WebString.StringCase.Numeric
                Return STR
        End Select
        ' Reached only for values that match no Case, such as 4, since no named member has that
        ' value.
        Return Nothing
    End Function

End Class
