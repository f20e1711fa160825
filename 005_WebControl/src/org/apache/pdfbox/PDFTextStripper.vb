Imports UglyToad.PdfPig.DocumentLayoutAnalysis.TextExtractor

Namespace Global.org.apache.pdfbox.util
    ''' <summary>
    ''' The PDFBox text extraction that pdf2txt calls, served by the PdfPig package: the text of
    ''' every page in reading order, one text line per line, each page ending with a line break.
    ''' </summary>
    Public Class PDFTextStripper
        Public Function getText(ByVal doc As org.apache.pdfbox.pdmodel.PDDocument) As String
            Dim sb As New System.Text.StringBuilder
            For Each page As UglyToad.PdfPig.Content.Page In doc.Document.GetPages()
                sb.Append(ContentOrderTextExtractor.GetText(page, False))
                sb.Append(Environment.NewLine)
            Next
            Return sb.ToString()
        End Function
    End Class
End Namespace
