Imports System.IO
Imports UglyToad.PdfPig.Content
Imports UglyToad.PdfPig.Core
Imports UglyToad.PdfPig.Fonts.Standard14Fonts
Imports UglyToad.PdfPig.Writer
Imports WebControl
Imports Xunit

' Paths are built with "\": run with MONO_IOMAP=all.
Public Class Pdf2txtTests

    <Fact>
    Public Sub RekapGaji_ReadsTheParticipantCounts()
        ' A salary summary with one member; its header carries a single word after the colon
        ' and the participant counts "12 15" have two digits.
        Dim lines As String() = {"REKAP GAJI ANGGOTA NPP", "PERIODE", "KANTOR: PUSAT", "POKOK 0123-45-MAR",
            "IDS.PMG.001", "K", "PESERTA: 12 15 IDS.SHU.008", "IDS.SHU.002", "IDS.PMG.003", "IDS.PMG.003",
            "1. ASHA TRADERS", "10 20 30", "IDS.PNJ.003 5 6", "JML_PESERTA_LIFEINS 7 8", "IDS.PNJ.006"}
        Dim builder As New PdfDocumentBuilder()
        Dim font = builder.AddStandard14Font(Standard14Font.Helvetica)
        Dim page = builder.AddPage(PageSize.A4)
        For i As Integer = 0 To lines.Length - 1
            page.AddText(lines(i), 10, New PdfPoint(40, 800 - 20 * i), font)
        Next
        Dim pdf As String = Path.GetTempFileName()
        Try
            File.WriteAllBytes(pdf, builder.Build())
            Dim table As DataTable = New pdf2txt().Pdf2txt(pdf)
            Assert.Equal(1, table.Rows.Count)
            Assert.Equal("12", table.Rows(0)("NILAI_BTP_BALUTAN"))
            Assert.Equal("15", table.Rows(0)("NILAI_DANAOPR_STANDY"))
        Finally
            File.Delete(pdf)
        End Try
    End Sub
End Class
