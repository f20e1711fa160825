' Extracts a PDF's text with PDFBox, writes it to a temporary file and reads it back, then parses
' the lines into a DataTable of string columns held in the field tblpdf2txt. Pdf2txt drives the
' path: getTextFromPdf supplies the text, BuatTabelGaji builds the columns and passes the text to
' BuatIsiTabelGaji. BuatIsiTabelGaji either walks numbered items in report text marked "REKAP
' IURAN PENYISIHAN SHU" or "REKAP GAJI ANGGOTA", or builds one row per IDS.ADM.001 line and uses
' isiTabel to look up fields around it. Values read once from the document header are cached in
' locals and copied into the rows. Parsing exceptions are caught and dropped, so the caller gets
' whatever rows were added before the failure.
Imports System.IO
Imports org.apache.pdfbox.pdmodel
Imports org.apache.pdfbox.util

''' <summary>
''' All methods share the one field below, and each table builder replaces it, so a second call
''' starts from a new, empty table.
''' </summary>
Public Class pdf2txt
    ''' <summary>
    ''' Stays Nothing until BuatTabel or BuatTabelGaji runs; Pdf2txt returns whatever this holds
    ''' after parsing.
    ''' </summary>
    Private tblpdf2txt As DataTable
    ''' <summary>
    ''' Source is the path of the PDF to read. The result is the table built by BuatTabelGaji,
    ''' possibly with no rows when the text matches no pattern.
    ''' </summary>
    Public Function Pdf2txt(ByVal Source As String) As DataTable
        ' Creates the bin folder under the startup directory when missing; the temporary text file
        ' below is written to the startup directory itself.
        If Not (IO.Directory.Exists(IO.Path.Combine(Application.StartupPath, "bin")) = True) Then
            Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "bin"))
        End If
        ' The temporary name is the current month number with no extension, e.g. StartupPath\3 in
        ' month 3. Runs in the same month reuse the name, and File.CreateText overwrites an
        ' existing file.
        Dim _tpTxt As String = String.Concat(Application.StartupPath, "\", DateAndTime.Month(DateTime.Today).ToString)
        Dim _file As StreamWriter = System.IO.File.CreateText(_tpTxt)
        ' Leaving the Using block closes the writer, so all text is flushed and the file is
        ' unlocked before File.ReadAllText reads it below.
        Using (_file)
            ' If getTextFromPdf throws, the Using block still closes the file, but the exception
            ' leaves Pdf2txt before any table is built and the empty temporary file stays on disk.
            ' WriteLine adds a line break after the text.
            _file.WriteLine(getTextFromPdf(Source))
        End Using
        ' The text is parsed as read back from disk, including the line break added by WriteLine.
        BuatTabelGaji(File.ReadAllText(_tpTxt))
        ' A failed delete is ignored so the parsed table is still returned; the file then remains
        ' until a later run overwrites it.
        Try
            System.IO.File.Delete(_tpTxt)
        Catch ex As Exception
        End Try
        Return tblpdf2txt
    End Function
    ''' <summary>
    ''' Replaces tblpdf2txt with an empty table of 23 string columns, NPP followed by IDS codes as
    ''' column names. It adds no rows.
    ''' </summary>
    Private Sub BuatTabel(ByVal isiTXT As String)
        tblpdf2txt = New DataTable
        Dim colNPP As DataColumn = tblpdf2txt.Columns.Add("NPP", GetType(String))
        Dim colpokok As DataColumn = tblpdf2txt.Columns.Add("IDS.ADM.001", GetType(String))
        Dim colSolidaritas As DataColumn = tblpdf2txt.Columns.Add("IDS.ADM.002", GetType(String))
        Dim colSumbangan As DataColumn = tblpdf2txt.Columns.Add("IDS.ADM.003", GetType(String))
        Dim colBeasiswa As DataColumn = tblpdf2txt.Columns.Add("IDS.PMG.001", GetType(String))
        Dim colBalutan As DataColumn = tblpdf2txt.Columns.Add("IDS.PMG.003", GetType(String))
        Dim colPremi131 As DataColumn = tblpdf2txt.Columns.Add("IDS.PMG.131", GetType(String))
        Dim colPremi132 As DataColumn = tblpdf2txt.Columns.Add("IDS.PMG.132", GetType(String))
        Dim colPremi135 As DataColumn = tblpdf2txt.Columns.Add("IDS.PMG.135", GetType(String))
        Dim colKK As DataColumn = tblpdf2txt.Columns.Add("IDS.DAN.012", GetType(String))
        Dim colSHU As DataColumn = tblpdf2txt.Columns.Add("IDS.SHU.001", GetType(String))
        Dim colSHUsolid As DataColumn = tblpdf2txt.Columns.Add("IDS.SHU.002", GetType(String))
        Dim colJasaKoperasi As DataColumn = tblpdf2txt.Columns.Add("IDS.SHU.008", GetType(String))
        Dim colSHUawal5 As DataColumn = tblpdf2txt.Columns.Add("IDS.SHU.015", GetType(String))
        Dim colJasaModal As DataColumn = tblpdf2txt.Columns.Add("IDS.SHU.016", GetType(String))
        Dim colPSPTP As DataColumn = tblpdf2txt.Columns.Add("IDS.SHU.017", GetType(String))
        Dim colPiutangJK As DataColumn = tblpdf2txt.Columns.Add("IDS.PNJ.001", GetType(String))
        Dim colPiutangLain As DataColumn = tblpdf2txt.Columns.Add("IDS.PNJ.002", GetType(String))
        Dim colPiutangSHU As DataColumn = tblpdf2txt.Columns.Add("IDS.PNJ.003", GetType(String))
        Dim colPiutangKOPJA As DataColumn = tblpdf2txt.Columns.Add("IDS.PNJ.005", GetType(String))
        Dim colPiutangJP As DataColumn = tblpdf2txt.Columns.Add("IDS.PNJ.006", GetType(String))
        Dim colBTPSHU As DataColumn = tblpdf2txt.Columns.Add("IDS.SHU.018", GetType(String))
        Dim colDanaOprStanby As DataColumn = tblpdf2txt.Columns.Add("IDS.DAN.013", GetType(String))
    End Sub
    ''' <summary>
    ''' Replaces tblpdf2txt with 48 string columns in a fixed order, then hands the text to
    ''' BuatIsiTabelGaji, so the schema exists before any row is created. LOANTYPE, NAMALOAN1,
    ''' NAMALOAN2, NOREK, NILAI_PAYLATER and NILAI_BGKPERKAWINAN are not written by the parsers
    ''' here, so they stay DBNull.
    ''' </summary>
    Private Sub BuatTabelGaji(ByVal isiTXT As String)
        tblpdf2txt = New DataTable
        Dim colNPP As DataColumn = tblpdf2txt.Columns.Add("NPP", GetType(String))
        Dim colTglPotong As DataColumn = tblpdf2txt.Columns.Add("PERIODE", GetType(String))
        Dim colSWJC As DataColumn = tblpdf2txt.Columns.Add("NOMOR_SL", GetType(String))
        Dim colNPPOK As DataColumn = tblpdf2txt.Columns.Add("NPP_KPJK", GetType(String))
        Dim colPOK As DataColumn = tblpdf2txt.Columns.Add("NILAI_POKOK", GetType(String))
        Dim colSOL As DataColumn = tblpdf2txt.Columns.Add("NILAI_SOLIDARITAS", GetType(String))
        Dim colSUM As DataColumn = tblpdf2txt.Columns.Add("NILAI_SUMBANGAN", GetType(String))
        Dim colBSW As DataColumn = tblpdf2txt.Columns.Add("NILAI_BEASISWA", GetType(String))
        Dim colBLT As DataColumn = tblpdf2txt.Columns.Add("NILAI_BALUTAN", GetType(String))
        Dim colPRM As DataColumn = tblpdf2txt.Columns.Add("NILAI_PREMI", GetType(String))
        Dim colJmlMediklink As DataColumn = tblpdf2txt.Columns.Add("JML_PESERTA_MEDIKLINK", GetType(String))
        Dim colPremi131 As DataColumn = tblpdf2txt.Columns.Add("NILAI_PREMI_131", GetType(String))
        Dim colJmlLifeInsur As DataColumn = tblpdf2txt.Columns.Add("JML_PESERTA_LIFEINS", GetType(String))
        Dim colPremi132 As DataColumn = tblpdf2txt.Columns.Add("NILAI_PREMI_132", GetType(String))
        Dim colJmlPesertaInsCash As DataColumn = tblpdf2txt.Columns.Add("JML_PESERTA_INSCASH", GetType(String))
        Dim colPremi135 As DataColumn = tblpdf2txt.Columns.Add("NILAI_PREMI_135", GetType(String))
        Dim colKK As DataColumn = tblpdf2txt.Columns.Add("NILAI_KK", GetType(String))
        Dim colSHU As DataColumn = tblpdf2txt.Columns.Add("NILAI_SHU", GetType(String))
        Dim colSHUAwalSol As DataColumn = tblpdf2txt.Columns.Add("NILAI_SHU_SOLIDARITAS", GetType(String))
        Dim colJasaKoperasi As DataColumn = tblpdf2txt.Columns.Add("NILAI_JASA_KOPERASI", GetType(String))
        Dim colSHUAwal As DataColumn = tblpdf2txt.Columns.Add("NILAI_SHU_AWAL5", GetType(String))
        Dim colJasaModal As DataColumn = tblpdf2txt.Columns.Add("NILAI_JASA_MODAL", GetType(String))
        Dim colPSPTP As DataColumn = tblpdf2txt.Columns.Add("NILAI_PS_PTP", GetType(String))
        Dim colPiutangJK As DataColumn = tblpdf2txt.Columns.Add("NILAI_PIUTANG_JASAKOP", GetType(String))
        Dim colPiutangLain As DataColumn = tblpdf2txt.Columns.Add("NILAI_PIUTANG_LAINNYA", GetType(String))
        Dim colPiutangSHU As DataColumn = tblpdf2txt.Columns.Add("NILAI_PIUTANG_SHU", GetType(String))
        Dim colPiutangBLT As DataColumn = tblpdf2txt.Columns.Add("NILAI_PIUTANG_BALUTAN", GetType(String))
        Dim colPiutangKOPJA As DataColumn = tblpdf2txt.Columns.Add("NILAI_PIUTANG_KOPJA", GetType(String))
        Dim colPiutangJP As DataColumn = tblpdf2txt.Columns.Add("NILAI_PIUTANG_JUALPIUTANG", GetType(String))
        Dim colBTPSOLID As DataColumn = tblpdf2txt.Columns.Add("NILAI_BTPSHU_SOLIDARITAS", GetType(String))
        Dim colBTPBLT As DataColumn = tblpdf2txt.Columns.Add("NILAI_BTP_BALUTAN", GetType(String))
        Dim colBTPSHU As DataColumn = tblpdf2txt.Columns.Add("NILAI_BTP_SHU", GetType(String))
        Dim colDanaOprStanby As DataColumn = tblpdf2txt.Columns.Add("NILAI_DANAOPR_STANDY", GetType(String))
        Dim colDanaPerkawinan As DataColumn = tblpdf2txt.Columns.Add("NILAI_DANAPERKAWINAN", GetType(String))
        Dim colBungaPerkawinan As DataColumn = tblpdf2txt.Columns.Add("NILAI_BGKPERKAWINAN", GetType(String))
        Dim colPaylater As DataColumn = tblpdf2txt.Columns.Add("NILAI_PAYLATER", GetType(String))
        Dim colLoanType As DataColumn = tblpdf2txt.Columns.Add("LOANTYPE", GetType(String))
        Dim colNamaLoan1 As DataColumn = tblpdf2txt.Columns.Add("NAMALOAN1", GetType(String))
        Dim colNamaLoan2 As DataColumn = tblpdf2txt.Columns.Add("NAMALOAN2", GetType(String))
        Dim colNorek As DataColumn = tblpdf2txt.Columns.Add("NOREK", GetType(String))
        Dim colPartLoan1 As DataColumn = tblpdf2txt.Columns.Add("PARTLOAN1", GetType(String))
        Dim colPlafond1 As DataColumn = tblpdf2txt.Columns.Add("PLAFOND1", GetType(String))
        Dim colRoa1 As DataColumn = tblpdf2txt.Columns.Add("ROA1", GetType(String))
        Dim colPlafond2 As DataColumn = tblpdf2txt.Columns.Add("PLAFOND2", GetType(String))
        Dim colRoa2 As DataColumn = tblpdf2txt.Columns.Add("ROA2", GetType(String))
        Dim colTotalPemakaian As DataColumn = tblpdf2txt.Columns.Add("TOTALPEMAKAIAN", GetType(String))
        Dim colSisaDana As DataColumn = tblpdf2txt.Columns.Add("SISADANA", GetType(String))
        Dim colNomorKredit As DataColumn = tblpdf2txt.Columns.Add("NOMORKREDIT", GetType(String))
        BuatIsiTabelGaji(isiTXT)
    End Sub
    ''' <summary>
    ''' Parses the text either as a report or as IDS.ADM.001 blocks into tblpdf2txt, using the same
    ''' caching and isiTabel lookups as the second branch of BuatIsiTabelGaji.
    ''' </summary>
    Private Sub BuatIsiTabel(ByVal isiTXT As String)
        ' Any exception ends parsing silently; rows already added stay in the table.
        Try
            Dim _npp As String = ""
            Dim _tglPotong As String = ""
            Dim _swjc As String = ""
            Dim _npppok As String = ""
            Dim _pokok As String = ""
            Dim _solid As String = ""
            Dim _sumbangan As String = ""
            Dim _beasiswa As String = ""
            Dim _balutan As String = ""
            Dim _premi As String = ""
            Dim _premi131 As String = ""
            Dim _peserta As String = ""
            Dim _kk As String = ""
            Dim _shu As String = ""
            Dim _shusolid As String = ""
            Dim _jk As String = ""
            Dim aPDF() As String
            If isiTXT.Contains("REKAP IURAN PENYISIHAN SHU") Then
                ' Removes a space placed directly before a tilde so tilde-separated parts can be
                ' matched without it.
                isiTXT = isiTXT.Replace(" ~", "~")
                ' CChar keeps only the first character of the newline string, so with CR LF line
                ' ends the split is on CR and each element after the first keeps a leading LF; the
                ' Trim and LTrim calls before StartsWith account for that.
                aPDF = isiTXT.Split(CChar(LTrim(Environment.NewLine)))
                ' The header values come from fixed positions: elements 1, 2 and 3 of the split
                ' text.
                _pokok = LTrim(aPDF(1))
                _sumbangan = aPDF(2).Substring(aPDF(2).IndexOf(":") + 1)
                _balutan = Trim(aPDF(3).Substring(aPDF(3).IndexOf(",") + 1))
                _swjc = "0"
                For j As Integer = 0 To aPDF.Length - 1
                    ' The empty-string guard makes the first matching line win; later IDS.PMG.131
                    ' lines are ignored.
                    If Trim(aPDF(j)).StartsWith("IDS.PMG.131") And _npppok = "" Then
                        _npppok = aPDF(j).Substring(aPDF(j).LastIndexOf("~") + 1)
                    ElseIf Trim(aPDF(j)).StartsWith("IDS.PMG.001") And _premi131 = "" Then
                        ' Reads up to four lines past j; if the document ends sooner, the index is
                        ' out of range and the exception ends the parse through the outer Catch.
                        _premi131 = aPDF(j + 1)
                        For i As Integer = 1 To 4
                            If aPDF(j + i).StartsWith("IDS.PMG.135") Then
                                Exit For
                            End If
                            If Not aPDF(j + i).Contains("IDS.SHU.001") Then
                                _peserta = _peserta & Trim(aPDF(j + i))
                            End If
                        Next i
                    End If
                Next
            Else
                ' Same split as the report branch, so lines can start with a line-feed and are
                ' trimmed before matching.
                aPDF = isiTXT.Split(CChar(LTrim(Environment.NewLine)))
                For j As Integer = 0 To aPDF.Length - 1
                    ' Each line starting with IDS.ADM.001 becomes one row; the text after the code
                    ' is its first value.
                    If Trim(aPDF(j)).StartsWith("IDS.ADM.001") Then
                        Dim drE As DataRow
                        drE = tblpdf2txt.NewRow
                        drE.Item("NILAI_SOLIDARITAS") = Trim(aPDF(j)).Replace("IDS.ADM.001", "")
                        isiTabel(drE, "JML_PESERTA_MEDIKLINK", j, aPDF)
                        isiTabel(drE, "HSAD001", j, aPDF)
                        isiTabel(drE, "Nilai_Sumbangan", j, aPDF)
                        ' The first row looks the value up from the top of the document and later
                        ' rows reuse it. If the lookup finds nothing the cache stays empty, so the
                        ' next row searches again.
                        If _npp <> "" Then
                            drE.Item("NILAI_BALUTAN") = _npp
                        Else
                            isiTabel(drE, "HSAD002", 0, aPDF)
                            _npp = CStr(drE.Item("NILAI_BALUTAN"))
                        End If
                        If _tglPotong <> "" Then
                            drE.Item("NILAI_PREMI") = _tglPotong
                        Else
                            isiTabel(drE, "NILAI_PREMI", 0, aPDF)
                            _tglPotong = CStr(drE.Item("NILAI_PREMI"))
                        End If
                        If _swjc <> "" Then
                            drE.Item("NILAI_JASA_KOPERASI") = _swjc
                            drE.Item("NILAI_SHU_AWAL5") = _npppok
                            drE.Item("NILAI_JASA_MODAL") = _pokok
                            drE.Item("NILAI_PS_PTP") = _solid
                            drE.Item("NILAI_PIUTANG_JASAKOP") = _sumbangan
                            drE.Item("NILAI_PIUTANG_LAINNYA") = _beasiswa
                            drE.Item("NILAI_PIUTANG_SHU") = _balutan
                        Else
                            isiTabel(drE, "NILAI_JASA_KOPERASI", 0, aPDF)
                            _swjc = CStr(drE.Item("NILAI_JASA_KOPERASI"))
                            _npppok = CStr(drE.Item("NILAI_SHU_AWAL5"))
                            _pokok = CStr(drE.Item("NILAI_JASA_MODAL"))
                            _solid = CStr(drE.Item("NILAI_PS_PTP"))
                            _sumbangan = CStr(drE.Item("NILAI_PIUTANG_JASAKOP"))
                            _beasiswa = CStr(drE.Item("NILAI_PIUTANG_LAINNYA"))
                            _balutan = CStr(drE.Item("NILAI_PIUTANG_SHU"))
                        End If
                        If _premi <> "" Then
                            drE.Item("NILAI_PIUTANG_BALUTAN") = _premi
                            drE.Item("NILAI_PIUTANG_KOPJA") = _premi131
                            drE.Item("NILAI_PIUTANG_JUALPIUTANG") = _peserta
                            drE.Item("NILAI_BTPSHU_SOLIDARITAS") = _kk
                            drE.Item("NILAI_BTP_BALUTAN") = _shu
                            drE.Item("NILAI_BTP_SHU") = _shusolid
                            drE.Item("NILAI_DANAOPR_STANDY") = _jk
                        Else
                            isiTabel(drE, "NILAI_PIUTANG_BALUTAN", 0, aPDF)
                            _premi = CStr(drE.Item("NILAI_PIUTANG_BALUTAN"))
                            _premi131 = CStr(drE.Item("NILAI_PIUTANG_KOPJA"))
                            _peserta = CStr(drE.Item("NILAI_PIUTANG_JUALPIUTANG"))
                            _kk = CStr(drE.Item("NILAI_BTPSHU_SOLIDARITAS"))
                            _shu = CStr(drE.Item("NILAI_BTP_BALUTAN"))
                            _shusolid = CStr(drE.Item("NILAI_BTP_SHU"))
                            _jk = CStr(drE.Item("NILAI_DANAOPR_STANDY"))
                        End If
                        tblpdf2txt.Rows.Add(drE)
                    End If
                    ' Runs after every line, not only after an Add, marking all rows as unchanged.
                    tblpdf2txt.AcceptChanges()
                Next
            End If
            ' Both calls run inside the Try, so an exception while parsing also skips them.
            sortTabletampil(tblpdf2txt, "NPP")
            sortTabletampilDESC(tblpdf2txt, "NPP")

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Main parser for Pdf2txt. Report text is read as a header followed by numbered items, each
    ''' item spread over several lines and turned into one row; other text becomes one row per
    ''' IDS.ADM.001 line with fields looked up by isiTabel. Both branches write into the columns
    ''' created by BuatTabelGaji.
    ''' </summary>
    Private Sub BuatIsiTabelGaji(ByVal isiTXT As String)
        ' Any exception, including an index past the last line, ends parsing silently; rows
        ' already added stay in the table.
        Try
            Dim _npp As String = ""
            Dim _tglPotong As String = ""
            Dim _swjc As String = ""
            Dim _npppok As String = ""
            Dim _pokok As String = ""
            Dim _solid As String = ""
            Dim _sumbangan As String = ""
            Dim _beasiswa As String = ""
            Dim _balutan As String = ""
            Dim _premi As String = ""
            Dim _mpremi131 As String = ""
            Dim _mpeserta As String = ""
            Dim _lipremi132 As String = ""
            Dim _lipeserta As String = ""
            Dim _inspremi135 As String = ""
            Dim _inspeserta As String = ""
            Dim _paylater As String = ""

            Dim aPDF() As String
            ' Either marker selects the report layout; any other text falls through to the
            ' IDS.ADM.001 parse.
            If isiTXT.Contains("REKAP IURAN PENYISIHAN SHU") Or isiTXT.Contains("REKAP GAJI ANGGOTA") Then
                ' The chained replaces and the two loops shrink tilde runs and drop spaces after a
                ' tilde; e.g. "A~~~ B" becomes "A~~ B", then "A~ B", then "A~B".
                isiTXT = isiTXT.Replace("~~", "~").Replace("~~", "~").Replace("~~", "~").Replace("~ ", "~").Replace("~ ", "~").Replace("~ ", "~").Replace("~ ", "~")
                While isiTXT.Contains("~~")
                    isiTXT = isiTXT.Replace("~~", "~")
                End While
                While isiTXT.Contains("~ ")
                    isiTXT = isiTXT.Replace("~ ", "~")
                End While
                'bagian atas
                aPDF = isiTXT.Split(CChar(LTrim(Environment.NewLine)))
                ' The header line is element 2 when the first element contains "NPP", otherwise
                ' element 3.
                Dim indeks As Integer = 0
                If aPDF(indeks).Contains("NPP") Then
                    indeks = indeks + 2
                Else
                    indeks = indeks + 3
                End If
                ' _pokok keeps the whole header line, trimmed, with tildes removed.
                _pokok = Trim(LTrim(aPDF(indeks)).Replace("~", ""))
                ' The text after the first ":" is split on spaces and commas. A numeric last token
                ' becomes _balutan and the rest becomes _sumbangan, so "X: AAA BBB, 17" gives "AAA
                ' BBB" and "17". Otherwise _balutan is empty and _sumbangan is the token before
                ' the last, or the only token. Without ":" the whole line is used.
                _sumbangan = Trim(aPDF(indeks).Substring(aPDF(indeks).IndexOf(":") + 1))
                ' With nothing after the colon the split is empty and bagian(-1) throws, so no
                ' rows are produced.
                Dim bagian() As String = _sumbangan.Split(New String() {" ", ","}, StringSplitOptions.RemoveEmptyEntries)
                _balutan = bagian(bagian.Length - 1)
                ' Replace removes every occurrence of the last token's text, not only the last
                ' one; "17A 17" leaves "A".
                _sumbangan = Trim(_sumbangan.Replace(_balutan, "").Replace(",", ""))
                If Not IsNumeric(Trim(_balutan)) Then
                    _balutan = Space(0)
                    _sumbangan = bagian(Math.Max(bagian.Length - 2, 0))
                End If
                ' Report rows get "0" in NILAI_JASA_KOPERASI.
                _swjc = "0"
                ' indeks is reused as a toggle for IDS.PMG.003 lines; urut is the number expected
                ' at the start of the next item.
                indeks = 0
                Dim urut As Integer = 1
                'detil
                For j As Integer = 0 To aPDF.Length - 1
                    ' The first line containing POKOK, in any case, gives _npp and _tglPotong. For
                    ' "~AB-7-MAR~POKOK" the cleaned text is "AB-7-MAR", _npp is "AB-7" and
                    ' _tglPotong is "MAR". Text with no "-" or fewer than three characters after
                    ' it throws in Substring.
                    If aPDF(j).ToUpper.Contains(UCase("POKOK")) And _npp = "" Then
                        _npp = Trim(aPDF(j).ToUpper.Replace("~", "")).Replace(UCase("POKOK"), "")
                        _npp = _npp.Substring(0, _npp.LastIndexOf("-"))
                        _tglPotong = Trim(aPDF(j).ToUpper.Replace("~", "")).Replace(UCase("POKOK"), "")
                        _tglPotong = Trim(_tglPotong.Replace(_npp & "-", "")).Substring(0, 3)
                    ElseIf Trim(aPDF(j)).StartsWith("IDS.PMG.131") And _npppok = "" Then
                        ' After the code is removed, the first space-separated part gives
                        ' _paylater and the last gives _npppok: " IDS.DAN.012K9/2 A 450" gives
                        ' "K9" and "450".
                        Dim a() As String = Trim(aPDF(j)).Replace("IDS.PMG.131", "").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        _paylater = a(0).Replace("IDS.DAN.012", "").Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)(0)
                        _npppok = a(a.Length - 1)
                    ElseIf Trim(aPDF(j)).StartsWith("IDS.PMG.001") And _mpremi131 = "" Then
                        ' The line right after IDS.PMG.001, without tildes, is _mpremi131; the
                        ' next four lines, skipping blank ones and stopping at IDS.SHU.002, are
                        ' joined into _mpeserta.
                        _mpremi131 = Trim(aPDF(j + 1).Replace("~", ""))
                        For i As Integer = 2 To 5
                            If Trim(aPDF(j + i).Replace("~", "")) <> "" Then
                                If Trim(aPDF(j + i).Replace("~", "")).Contains("IDS.SHU.002") Then
                                    Exit For
                                End If
                                If aPDF(j + i).Contains("IDS.SHU.008") Then
                                    ' From an IDS.SHU.008 line only the text before that code is
                                    ' appended. After the first ":" the last space-separated part
                                    ' is split off, so "X: 12 5" gives _lipeserta "12" and _inspeserta "5".
                                    _mpeserta = _mpeserta & Trim(aPDF(j + i).Substring(0, aPDF(j + i).LastIndexOf("IDS.SHU.008")))
                                    _mpeserta = _mpeserta.Replace("~", "")
                                    _lipeserta = Trim(_mpeserta.Substring(_mpeserta.IndexOf(":") + 1))
                                    ' With no space the split point is the last character, so
                                    ' "125" gives _inspeserta "5" and _lipeserta "12".
                                    _inspeserta = _lipeserta.Substring(If(_lipeserta.Contains(" "), _lipeserta.LastIndexOf(" ") + 1, Len(_lipeserta) - 1))
                                    _lipeserta = Trim(_lipeserta.Substring(0, Len(_lipeserta) - Len(_inspeserta)))
                                Else
                                    _mpeserta = _mpeserta & Trim(aPDF(j + i).Replace("~", ""))
                                End If
                            End If
                        Next i
                    ElseIf aPDF(j).Contains("IDS.PMG.003") Then
                        ' The first IDS.PMG.003 line only arms the toggle; the next one starts the
                        ' item list.
                        If indeks = 0 Then
                            indeks = indeks + 1
                        Else
                            ' Moving j inside the For is kept: the outer loop resumes after the
                            ' lines consumed here, so they are not scanned again.
                            j = j + 1
                            ' The item list starts only when the following line begins with the
                            ' expected number and a dot, e.g. "1."; otherwise indeks stays 1 and
                            ' the next IDS.PMG.003 line tries again.
                            If Trim(aPDF(j)).StartsWith(urut.ToString & ".") Then
                                ' Each pass builds one row from one numbered item. The loop has no
                                ' condition; it ends at Exit Do on an IDS.PNJ.006 line or when an
                                ' index past the end throws.
                                Do
                                    urut = urut + 1
                                    ' Resetting the toggle means a later IDS.PMG.003 line again
                                    ' needs a pair before a new list starts.
                                    indeks = 0
                                    Dim baris() As String = aPDF(j).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                                    ' Fixed labels and the header values cached above are copied
                                    ' into every report row.
                                    Dim drE As DataRow = tblpdf2txt.NewRow
                                    drE.Item("NPP") = "GAJI"
                                    drE.Item("PERIODE") = "KPJK"
                                    drE.Item("NOMOR_SL") = "SL"
                                    drE.Item("NILAI_SOLIDARITAS") = Trim(baris(0))
                                    drE.Item("NILAI_BALUTAN") = _npp
                                    drE.Item("NILAI_PREMI") = _tglPotong
                                    drE.Item("NILAI_JASA_KOPERASI") = _swjc
                                    drE.Item("NILAI_SHU_AWAL5") = _npppok
                                    drE.Item("NILAI_JASA_MODAL") = _pokok
                                    drE.Item("NILAI_PS_PTP") = _solid
                                    drE.Item("NILAI_PIUTANG_JASAKOP") = _sumbangan
                                    drE.Item("NILAI_PIUTANG_LAINNYA") = _beasiswa
                                    drE.Item("NILAI_PIUTANG_SHU") = _balutan
                                    drE.Item("NILAI_PIUTANG_BALUTAN") = _premi
                                    drE.Item("NILAI_PIUTANG_KOPJA") = _mpremi131
                                    drE.Item("NILAI_PIUTANG_JUALPIUTANG") = _mpeserta
                                    drE.Item("NILAI_BTPSHU_SOLIDARITAS") = _lipremi132
                                    drE.Item("NILAI_BTP_BALUTAN") = _lipeserta
                                    drE.Item("NILAI_BTP_SHU") = _inspremi135
                                    drE.Item("NILAI_DANAOPR_STANDY") = _inspeserta
                                    drE.Item("NPP_KPJK") = ""
                                    ' The first token (the item number) went to NILAI_SOLIDARITAS;
                                    ' the middle tokens form NPP_KPJK. For "1. AAA BBB 300"
                                    ' NPP_KPJK becomes " AAA BBB", trimmed later; with two tokens
                                    ' or fewer the last token is used.
                                    If baris.Length > 2 Then
                                        For k As Integer = 1 To baris.Length - 2
                                            drE.Item("NPP_KPJK") = drE.Item("NPP_KPJK") & " " & Trim(baris(k))
                                        Next
                                    Else
                                        drE.Item("NPP_KPJK") = baris(baris.Length - 1)
                                    End If
                                    ' Constant values; ROA1 and ROA2 take _inspremi135, and
                                    ' NOMORKREDIT takes the current _paylater, which an
                                    ' IDS.PMG.131 line between items replaces for later rows.
                                    drE.Item("NILAI_DANAPERKAWINAN") = "TIDAK"
                                    drE.Item("PARTLOAN1") = "PINJAMAN"
                                    drE.Item("PLAFOND1") = "100"
                                    drE.Item("ROA1") = _inspremi135
                                    drE.Item("PLAFOND2") = "100"
                                    drE.Item("ROA2") = _inspremi135
                                    drE.Item("TOTALPEMAKAIAN") = "00"
                                    drE.Item("SISADANA") = "00"
                                    drE.Item("NOMORKREDIT") = _paylater
                                    j = j + 1
                                    ' Continuation lines are appended to NPP_KPJK with no
                                    ' separator until a line splits into exactly three tokens;
                                    ' that line is read as amounts below.
                                    While aPDF(j).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries).Length <> 3
                                        drE.Item("NPP_KPJK") = drE.Item("NPP_KPJK") & Trim(aPDF(j))
                                        j = j + 1
                                    End While
                                    ' NILAI_POKOK starts as a copy of the cleaned name text.
                                    drE.Item("NPP_KPJK") = Trim(CStr(drE.Item("NPP_KPJK")).Replace("~", " ").Replace("IDS.DAN.016", ""))
                                    drE.Item("NILAI_POKOK") = Trim(CStr(drE.Item("NPP_KPJK")).Replace("~", " ").Replace("IDS.DAN.016", ""))
                                    ' Text over 30 characters is split at its first slash: "NAME
                                    ' PART LONG ENOUGH TEXT HERE/KX/9" gives NPP_KPJK "NAME PART
                                    ' LONG ENOUGH TEXT HERE" and NILAI_POKOK "KX9".
                                    If Len(CStr(drE.Item("NPP_KPJK"))) > 30 Then
                                        Dim nama As String = Trim(CStr(drE.Item("NPP_KPJK")))
                                        If nama.Contains("/") Then
                                            drE.Item("NPP_KPJK") = nama.Substring(0, nama.IndexOf("/"))
                                            drE.Item("NILAI_POKOK") = nama.Substring(nama.IndexOf("/") + 1).Replace("/", "").Replace("IDS.BNG.016", "")
                                        End If
                                    End If
                                    ' Both values are cut to 50 characters and then trimmed.
                                    If Len(CStr(drE.Item("NPP_KPJK"))) > 50 Then
                                        drE.Item("NPP_KPJK") = Trim(CStr(drE.Item("NPP_KPJK")).Substring(0, 50))
                                    End If
                                    If Len(CStr(drE.Item("NILAI_POKOK"))) > 50 Then
                                        drE.Item("NILAI_POKOK") = Trim(CStr(drE.Item("NILAI_POKOK")).Substring(0, 50))
                                    End If
                                    baris = aPDF(j).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                                    ' Column lookup by name ignores case when no column matches
                                    ' exactly, so "Nilai_Sumbangan" writes NILAI_SUMBANGAN.
                                    drE.Item("Nilai_Sumbangan") = Trim(baris(0))
                                    ' NILAI_KK starts the running total with the last token. CDbl
                                    ' reads the current culture's number format, so the PDF's
                                    ' grouping and decimal characters must match it.
                                    drE.Item("NILAI_KK") = CDbl(baris(baris.Length - 1))
                                    j = j + 1
                                    ' Up to the IDS.PNJ.003 line, IDS.PNJ.001 lines add their
                                    ' second and last tokens and IDS.PNJ.002 lines add their last
                                    ' token. The column holds a string, so + converts it to a
                                    ' number: "100" plus 20 and 5 gives 125.
                                    While Not aPDF(j).Contains("IDS.PNJ.003")
                                        If aPDF(j).ToUpper.Contains(UCase("IDS.PNJ.001")) Then
                                            baris = aPDF(j).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                                            drE.Item("NILAI_KK") = drE.Item("NILAI_KK") + CDbl(baris(1)) + CDbl(baris(baris.Length - 1))
                                        End If
                                        If aPDF(j).ToUpper.Contains(UCase("IDS.PNJ.002")) Then
                                            baris = aPDF(j).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                                            drE.Item("NILAI_KK") = drE.Item("NILAI_KK") + CDbl(baris(baris.Length - 1))
                                        End If
                                        j = j + 1
                                    End While
                                    baris = aPDF(j).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                                    ' The IDS.PNJ.003 line gives NILAI_BEASISWA from its first
                                    ' token and adds its second and last tokens to the total.
                                    drE.Item("NILAI_BEASISWA") = Trim(baris(0))
                                    drE.Item("NILAI_KK") = drE.Item("NILAI_KK") + CDbl(baris(1)) + CDbl(baris(baris.Length - 1))
                                    j = j + 1
                                    ' Every line until the one containing JML_PESERTA_LIFEINS adds
                                    ' its last token to NILAI_KK.
                                    While Not aPDF(j).Contains("JML_PESERTA_LIFEINS")
                                        baris = aPDF(j).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                                        drE.Item("NILAI_KK") = drE.Item("NILAI_KK") + CDbl(baris(baris.Length - 1))
                                        j = j + 1
                                    End While
                                    baris = aPDF(j).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                                    drE.Item("JML_PESERTA_LIFEINS") = CDbl(baris(baris.Length - 1))
                                    ' The next-to-last token, without IDS.PNJ.005, is written to
                                    ' NILAI_SHU through the same case-insensitive lookup.
                                    drE.Item("Nilai_SHU") = CDbl(Trim(baris(baris.Length - 2).Replace("IDS.PNJ.005", "")))
                                    ' The row is added before the skip below, so an exception
                                    ' while looking for the next item does not lose it.
                                    tblpdf2txt.Rows.Add(drE)
                                    ' Skips to the line starting with the next number and a tilde,
                                    ' e.g. "2~". IDS.PNJ.006 ends the item list, IDS.PMG.131
                                    ' refreshes _paylater, and IDS.SHU.018 resets urut so the next
                                    ' item looked for is "1~".
                                    While Not Trim(aPDF(j)).StartsWith(urut.ToString & "~")
                                        If aPDF(j).Contains("IDS.PNJ.006") Then
                                            Exit Do
                                        End If
                                        j = j + 1
                                        If Trim(aPDF(j)).StartsWith("IDS.PMG.131") Then
                                            baris = Trim(aPDF(j)).Replace("IDS.PMG.131", "").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                                            _paylater = baris(0).Replace("IDS.DAN.012", "").Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)(0)
                                        End If
                                        If aPDF(j).Contains("IDS.SHU.018") Then
                                            urut = 1
                                        End If
                                    End While
                                Loop
                            End If
                        End If
                    End If
                Next
            Else
                ' Same line split as above, so lines are trimmed before matching.
                aPDF = isiTXT.Split(CChar(LTrim(Environment.NewLine)))
                For j As Integer = 0 To aPDF.Length - 1
                    ' One row per IDS.ADM.001 line. Lookups passed j search around that line;
                    ' lookups passed 0 search from the top of the document and their results are
                    ' cached for later rows.
                    If Trim(aPDF(j)).StartsWith("IDS.ADM.001") Then
                        Dim drE As DataRow
                        drE = tblpdf2txt.NewRow
                        drE.Item("NILAI_SOLIDARITAS") = Trim(aPDF(j)).Replace("IDS.ADM.001", "")
                        isiTabel(drE, "JML_PESERTA_MEDIKLINK", j, aPDF)
                        isiTabel(drE, "HSAD001", j, aPDF)
                        isiTabel(drE, "Nilai_Sumbangan", j, aPDF)
                        ' The cache is used only when the earlier lookup found something; an empty
                        ' result makes the next row search again.
                        If _npp <> "" Then
                            drE.Item("NILAI_BALUTAN") = _npp
                        Else
                            isiTabel(drE, "HSAD002", 0, aPDF)
                            _npp = CStr(drE.Item("NILAI_BALUTAN"))
                        End If
                        If _tglPotong <> "" Then
                            drE.Item("NILAI_PREMI") = _tglPotong
                        Else
                            isiTabel(drE, "NILAI_PREMI", 0, aPDF)
                            _tglPotong = CStr(drE.Item("NILAI_PREMI"))
                        End If
                        If _swjc <> "" Then
                            drE.Item("NILAI_JASA_KOPERASI") = _swjc
                            drE.Item("NILAI_SHU_AWAL5") = _npppok
                            drE.Item("NILAI_JASA_MODAL") = _pokok
                            drE.Item("NILAI_PS_PTP") = _solid
                            drE.Item("NILAI_PIUTANG_JASAKOP") = _sumbangan
                            drE.Item("NILAI_PIUTANG_LAINNYA") = _beasiswa
                            drE.Item("NILAI_PIUTANG_SHU") = _balutan
                        Else
                            isiTabel(drE, "NILAI_JASA_KOPERASI", 0, aPDF)
                            _swjc = CStr(drE.Item("NILAI_JASA_KOPERASI"))
                            _npppok = CStr(drE.Item("NILAI_SHU_AWAL5"))
                            _pokok = CStr(drE.Item("NILAI_JASA_MODAL"))
                            _solid = CStr(drE.Item("NILAI_PS_PTP"))
                            _sumbangan = CStr(drE.Item("NILAI_PIUTANG_JASAKOP"))
                            _beasiswa = CStr(drE.Item("NILAI_PIUTANG_LAINNYA"))
                            _balutan = CStr(drE.Item("NILAI_PIUTANG_SHU"))
                        End If
                        If _premi <> "" Then
                            drE.Item("NILAI_PIUTANG_BALUTAN") = _premi
                            drE.Item("NILAI_PIUTANG_KOPJA") = _mpremi131
                            drE.Item("NILAI_PIUTANG_JUALPIUTANG") = _mpeserta
                            drE.Item("NILAI_BTPSHU_SOLIDARITAS") = _lipremi132
                            drE.Item("NILAI_BTP_BALUTAN") = _lipeserta
                            drE.Item("NILAI_BTP_SHU") = _inspremi135
                            drE.Item("NILAI_DANAOPR_STANDY") = _inspeserta
                        Else
                            isiTabel(drE, "NILAI_PIUTANG_BALUTAN", 0, aPDF)
                            _premi = CStr(drE.Item("NILAI_PIUTANG_BALUTAN"))
                            _mpremi131 = CStr(drE.Item("NILAI_PIUTANG_KOPJA"))
                            _mpeserta = CStr(drE.Item("NILAI_PIUTANG_JUALPIUTANG"))
                            _lipremi132 = CStr(drE.Item("NILAI_BTPSHU_SOLIDARITAS"))
                            _lipeserta = CStr(drE.Item("NILAI_BTP_BALUTAN"))
                            _inspremi135 = CStr(drE.Item("NILAI_BTP_SHU"))
                            _inspeserta = CStr(drE.Item("NILAI_DANAOPR_STANDY"))
                        End If
                        tblpdf2txt.Rows.Add(drE)
                    End If
                    ' Runs after every line, not only after an Add, marking all rows as unchanged.
                    tblpdf2txt.AcceptChanges()
                Next
            End If
            ' Both calls run inside the Try, so an exception while parsing also skips them.
            sortTabletampil(tblpdf2txt, "NPP")
            sortTabletampilDESC(tblpdf2txt, "NPP")

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Looks up fields for one row in the split lines. nama picks the search, not always the column
    ''' written, and numC is where it starts: forward past numC, backward before numC, or forward
    ''' from numC inclusive. Reading an offset past the last line throws to the caller's Try.
    ''' </summary>
    Private Sub isiTabel(ByRef dataRow1 As DataRow, ByVal nama As String, ByVal numC As Integer, ByVal array() As String)
        Dim x As String = ""
        Dim arrayRef() As String
        Select Case nama
            Case "JML_PESERTA_MEDIKLINK"
                ' Searches forward; a TOTAL line first clears the four values. When neither line
                ' is found the columns stay DBNull.
                For j As Integer = numC + 1 To array.Length - 1
                    If Trim(array(j)).StartsWith("TOTAL") Then
                        dataRow1.Item("NILAI_PREMI_132") = ""
                        dataRow1.Item("JML_PESERTA_MEDIKLINK") = ""
                        dataRow1.Item("JML_PESERTA_INSCASH") = ""
                        dataRow1.Item("NILAI_PREMI_131") = ""
                        Exit Sub
                    End If
                    ' Only the first IDS.DAN.013 line counts. Split on single spaces must give
                    ' exactly two parts: "IDS.DAN.01312 4" gives "12" and "4", and Val copies them
                    ' as numbers into JML_PESERTA_INSCASH and NILAI_PREMI_131. Any other shape
                    ' clears all four.
                    If Trim(array(j)).StartsWith("IDS.DAN.013") Then
                        x = Trim(array(j))
                        arrayRef = x.Split(" "c)
                        If arrayRef.Length = 2 Then
                            dataRow1.Item("NILAI_PREMI_132") = Trim(arrayRef(0)).Replace("IDS.DAN.013", "")
                            dataRow1.Item("JML_PESERTA_MEDIKLINK") = Trim(arrayRef(1))
                            dataRow1.Item("JML_PESERTA_INSCASH") = Val(dataRow1.Item("NILAI_PREMI_132"))
                            dataRow1.Item("NILAI_PREMI_131") = Val(dataRow1.Item("JML_PESERTA_MEDIKLINK"))
                            Exit Sub
                        End If
                        dataRow1.Item("NILAI_PREMI_132") = ""
                        dataRow1.Item("JML_PESERTA_MEDIKLINK") = ""
                        dataRow1.Item("JML_PESERTA_INSCASH") = ""
                        dataRow1.Item("NILAI_PREMI_131") = ""
                        Exit Sub
                    End If
                Next

            Case "HSAD001"
                ' Walks backward to the nearest IDS.SHU.015 line; a nearer TOTAL line clears
                ' NPP_KPJK. With numC 0 nothing is written.
                For j As Integer = numC - 1 To 0 Step -1
                    If Trim(array(j)).StartsWith("TOTAL") Then
                        dataRow1.Item("NPP_KPJK") = ""
                        Exit Sub
                    End If
                    If Trim(array(j)).StartsWith("IDS.SHU.015") Then
                        x = Trim(array(j))
                        dataRow1.Item("NPP_KPJK") = Trim(x).Replace("IDS.SHU.015", "")
                        Exit Sub
                    End If
                Next

            Case "Nilai_Sumbangan"
                ' Walks backward to the nearest IDS.SHU.016 line, which must split into exactly
                ' three parts. The code stays attached to the first part, so "IDS.SHU.016A B C"
                ' gives NILAI_BEASISWA "IDS.SHU.016A".
                For j As Integer = numC - 1 To 0 Step -1
                    If Trim(array(j)).StartsWith("TOTAL") Then
                        dataRow1.Item("NILAI_BEASISWA") = ""
                        dataRow1.Item("Nilai_Sumbangan") = ""
                        dataRow1.Item("NILAI_KK") = ""
                        Exit Sub
                    End If
                    If Trim(array(j)).StartsWith("IDS.SHU.016") Then
                        x = Trim(array(j))
                        arrayRef = x.Split(" "c)
                        If arrayRef.Length = 3 Then
                            dataRow1.Item("NILAI_BEASISWA") = arrayRef(0)
                            dataRow1.Item("Nilai_Sumbangan") = arrayRef(1)
                            dataRow1.Item("NILAI_KK") = arrayRef(2)
                            Exit Sub
                        End If
                        dataRow1.Item("NILAI_BEASISWA") = ""
                        dataRow1.Item("Nilai_Sumbangan") = ""
                        dataRow1.Item("NILAI_KK") = ""
                        Exit Sub
                    End If
                Next

            Case "HSAD002"
                ' Presetting "" lets the caller's CStr read the column even when no line matches;
                ' CStr of DBNull would throw.
                dataRow1.Item("NILAI_BALUTAN") = ""
                For j As Integer = numC To array.Length - 1
                    ' The value is the line after the first IDS.SHU.017 line.
                    If Trim(array(j)).StartsWith("IDS.SHU.017") Then
                        x = Trim(array(j + 1))
                        dataRow1.Item("NILAI_BALUTAN") = Trim(x)
                        Exit Sub
                    End If
                Next

            Case "NILAI_PREMI"
                dataRow1.Item("NILAI_PREMI") = ""
                For j As Integer = numC To array.Length - 1
                    If Trim(array(j)).StartsWith("IDS.ADM.002") Then
                        x = Trim(array(j + 1))
                        ' The line after IDS.ADM.002 has dots turned into dashes, e.g. "A.B.C"
                        ' becomes "A-B-C".
                        dataRow1.Item("NILAI_PREMI") = Trim(x).Replace(".", "-")
                        Exit Sub
                    End If
                Next

            Case "NILAI_JASA_KOPERASI"
                ' All seven values are preset to "" so the caller's CStr calls succeed when
                ' IDS.ADM.003 is missing.
                dataRow1.Item("NILAI_JASA_KOPERASI") = ""
                dataRow1.Item("NILAI_SHU_AWAL5") = ""
                dataRow1.Item("NILAI_JASA_MODAL") = ""
                dataRow1.Item("NILAI_PS_PTP") = ""
                dataRow1.Item("NILAI_PIUTANG_JASAKOP") = ""
                dataRow1.Item("NILAI_PIUTANG_LAINNYA") = ""
                dataRow1.Item("NILAI_PIUTANG_SHU") = ""
                For j As Integer = numC To array.Length - 1
                    If Trim(array(j)).StartsWith("IDS.ADM.003") Then
                        x = Trim(array(j + 1))
                        dataRow1.Item("NILAI_JASA_KOPERASI") = Trim(x).Replace("IDS.PMG.132", "")
                        dataRow1.Item("NILAI_SHU_AWAL5") = Trim(array(j + 2))
                        dataRow1.Item("NILAI_JASA_MODAL") = (Trim(array(j + 3)) & " - " & Trim(array(j + 4))).Replace(";", ":").Replace("|", ":")
                        dataRow1.Item("NILAI_PS_PTP") = Trim(array(j + 5)).Replace(";", ":").Replace("|", ":")
                        arrayRef = Trim(array(j + 6)).Split(" "c)
                        If arrayRef.Length > 1 Then
                            dataRow1.Item("NILAI_PIUTANG_JASAKOP") = Trim(arrayRef(arrayRef.Length - 1))
                        End If
                        dataRow1.Item("NILAI_PIUTANG_LAINNYA") = "1"
                        dataRow1.Item("NILAI_PIUTANG_SHU") = Trim(array(j + 7))
                        Exit Sub
                    End If
                Next

            Case "NILAI_PIUTANG_BALUTAN"
                ' All seven values are preset to "" so the caller's CStr calls succeed when
                ' HSAK004 is missing.
                dataRow1.Item("NILAI_PIUTANG_BALUTAN") = ""
                dataRow1.Item("NILAI_PIUTANG_KOPJA") = ""
                dataRow1.Item("NILAI_PIUTANG_JUALPIUTANG") = ""
                dataRow1.Item("NILAI_BTPSHU_SOLIDARITAS") = ""
                dataRow1.Item("NILAI_BTP_BALUTAN") = ""
                dataRow1.Item("NILAI_BTP_SHU") = ""
                dataRow1.Item("NILAI_DANAOPR_STANDY") = ""
                For j As Integer = numC To array.Length - 1
                    If Trim(array(j)).StartsWith("HSAK004") Then
                        x = Trim(array(j + 1))
                        dataRow1.Item("NILAI_PIUTANG_BALUTAN") = Trim(x).Replace("IDS.PMG.132", "")
                        dataRow1.Item("NILAI_PIUTANG_KOPJA") = Trim(array(j + 2))
                        dataRow1.Item("NILAI_PIUTANG_JUALPIUTANG") = Trim(array(j + 3)).Replace(";", ":").Replace("|", ":")
                        dataRow1.Item("NILAI_BTPSHU_SOLIDARITAS") = ""
                        arrayRef = Trim(array(j + 4)).Split(" "c)
                        x = Trim(array(j + 5))
                        dataRow1.Item("NILAI_BTP_BALUTAN") = Trim(If(x.Contains(","), x.Substring(0, x.LastIndexOf(",")), x))
                        dataRow1.Item("NILAI_BTP_SHU") = arrayRef(arrayRef.Length - 2)
                        dataRow1.Item("NILAI_DANAOPR_STANDY") = Trim(arrayRef(arrayRef.Length - 1).Replace(",", ""))
                        Exit Sub
                    End If
                Next
        End Select

    End Sub

    ''' <summary>
    ''' Loads the PDF at the given path and returns the text PDFTextStripper extracts from the whole
    ''' document.
    ''' </summary>
    Private Function getTextFromPdf(ByVal PoolPdf As String) As String
        Dim strReader As String
        Dim doc As PDDocument = Nothing
        ' There is no Catch: a load or extraction failure goes to Pdf2txt, and Finally still
        ' closes the document when it was loaded.
        Try
            doc = PDDocument.load(PoolPdf)
            Dim stripper As PDFTextStripper = New PDFTextStripper
            'buat string reader
            strReader = stripper.getText(doc)
        Finally
            If Not doc Is Nothing Then
                doc.close()
            End If
        End Try
        Return strReader
    End Function
End Class
