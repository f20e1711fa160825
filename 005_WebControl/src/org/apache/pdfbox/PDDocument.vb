Imports UglyToad.PdfPig

Namespace Global.org.apache.pdfbox.pdmodel
    ''' <summary>
    ''' The PDFBox document calls that pdf2txt makes (load, close), served by the PdfPig package.
    ''' </summary>
    Public Class PDDocument
        Friend ReadOnly Document As PdfDocument

        Private Sub New(ByVal Document As PdfDocument)
            Me.Document = Document
        End Sub

        ''' <summary>
        ''' Opens the PDF file; a missing or unreadable file throws.
        ''' </summary>
        Public Shared Function load(ByVal fileName As String) As PDDocument
            Return New PDDocument(PdfDocument.Open(fileName))
        End Function

        Public Sub close()
            Document.Dispose()
        End Sub
    End Class
End Namespace
