Imports Singletons

''' <summary>
''' Registration form for the multi-user edition. It checks a CD key and a three-part activation
''' code against a value derived from the registration ID, either with codes typed in or with codes
''' fetched from the web service. On success it writes key files, sets ConfigValues flags and moves
''' the licence data files. When it closes without a successful check it kills the host process.
''' </summary>
Public Class frm_RegistrationMU
    ''' <summary>
    ''' Class-level FileSystemObject; create_sup_file and save_onDemand each declare a local fso
    ''' that hides this one, so neither of them uses it.
    ''' </summary>
    Dim fso As New Scripting.FileSystemObject
    ''' <summary>
    ''' CDKey1 to CDKey3 hold the three scrambled segments of the decoded registration ID. The
    ''' verify methods set them before create_sup_file and save_onDemand write them to disk, so
    ''' those writers must run after a verification pass.
    ''' </summary>
    Dim CDKey1 As String
    Dim CDKey2 As String
    Dim CDKey3 As String
    ''' <summary>
    ''' strValue1 to strValue3 keep the activation triplet computed by the most recent verification.
    ''' Each is compared field by field with the activation text boxes or with the server's
    ''' activation parts.
    ''' </summary>
    Dim strValue1 As String
    Dim strValue2 As String
    Dim strValue3 As String
    ''' <summary>
    ''' Set to True only after a computed activation triplet matches. FormClosing reads it to decide
    ''' whether the host process is killed, and Check_Registration resets it to False at the start
    ''' of every attempt.
    ''' </summary>
    Dim chkhd_ As Boolean = False
    ''' <summary>
    ''' Selects which process name FormClosing kills: 0 for "POS", 1 for "client". Any other value
    ''' kills nothing.
    ''' </summary>
    Dim Typ_ As Integer = 0

    ''' <summary>
    ''' Native export from HDisk.dll that takes no arguments and returns a Long.
    ''' </summary>
    Public Declare Ansi Function GetHardDiskId Lib "HDisk.dll" () As Long

    ''' <summary>
    ''' Callers should invoke this before showing the form, because Typ_ stays 0 otherwise and a
    ''' failed registration would then kill "POS" processes. In demo mode (FeatureFlag15) it only
    ''' adds a suffix to the caption; Check_Registration later rejects every code in that mode.
    ''' </summary>
    Public Sub SendOption(ByVal openType As Integer)
        Typ_ = openType
        ' The caption embeds TextSetting32 between parentheses, e.g. "Multi User Registration (X)
        ' - Demo Version" when TextSetting32 is "X".
        If ConfigValues.FeatureFlag15 Then
            Me.Text = "Multi User Registration (" & ConfigValues.TextSetting32 & ") - Demo Version"
        End If
    End Sub

    ''' <summary>
    ''' Makes sure Support.ini exists in the program folder, then fills the registration ID box from
    ''' the "Security Checking" lookup.
    ''' </summary>
    Private Sub frm_Registration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An empty Support.ini is created when it is missing, so the existence check on the next
        ' block normally passes right after.
        If file_exists(String_Add(Get_File_location(), "Support.ini")) = False Then
            Dim fa As IO.FileStream = IO.File.Create(String_Add(Get_File_location(), "Support.ini"))
            ' The stream returned by File.Create is closed at once so the file is not left locked
            ' for later reads or deletes.
            fa.Close()
        End If

        If file_exists(String_Add(Get_File_location(), "Support.ini")) Then
            Try
                Dim String_Array() As String = {"Security Checking"}
                ' The lookup result is also stored in ConfigValues.DefaultText, so other code sees
                ' the same registration ID as this box shows.
                ConfigValues.DefaultText = Seacrh_Arrange_Array(Get_Excel_Array(String_Array))

                ' Any exception from the lookup is swallowed, and txt_RegID then keeps whatever
                ' text the designer gave it.
                txt_RegID.Text = ConfigValues.DefaultText
            Catch sqlE As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Kills every running instance of the host process when the form closes without a successful
    ''' match (chkhd_ still False). This stops the host from continuing unregistered.
    ''' </summary>
    Private Sub frm_Registration_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Typ_ = 0 Then
            If chkhd_ = False Then
                Try
                    Dim procs() As Diagnostics.Process
                    Dim proc As Diagnostics.Process
                    ' GetProcessesByName returns an empty array when no process matches, and the
                    ' loop then does nothing.
                    procs = Diagnostics.Process.GetProcessesByName("POS")

                    For Each proc In procs
                        Dim exited As Boolean = proc.HasExited

                        ' Processes that already ended are skipped, because Kill on an exited
                        ' process throws. Any other failure is swallowed by the Catch, which also
                        ' stops the loop for the remaining processes.
                        If proc.HasExited = False Then
                            proc.Kill()
                        End If
                    Next
                Catch sqlE As Exception
                End Try
            End If
        ElseIf Typ_ = 1 Then
            ' Same logic as the Typ_ 0 branch, but it targets processes named "client".
            If chkhd_ = False Then
                Try
                    Dim procs() As Diagnostics.Process
                    Dim proc As Diagnostics.Process
                    procs = Diagnostics.Process.GetProcessesByName("client")

                    For Each proc In procs
                        Dim exited As Boolean = proc.HasExited

                        If proc.HasExited = False Then
                            proc.Kill()
                        End If
                    Next
                Catch sqlE As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ' The OK button runs the offline check, which uses the codes the user typed.
        Check_Registration()
    End Sub

    ''' <summary>
    ''' Moves the licence data files from their "online" names to their "offline" names in the
    ''' program folder, then makes sure chinanmasset.dat exists.
    ''' </summary>
    Private Sub Move_Code_Files()
        Try
            Try
                ' The copy must finish before Delete_File, so the data survives if the copy
                ' throws. The outer Catch then shows the message and leaves onlinecode.dat in
                ' place.
                If file_exists(String_Add(Get_File_location(), "onlinecode.dat")) Then
                    IO.File.Copy(String_Add(Get_File_location(), "onlinecode.dat"), String_Add(Get_File_location(), "offlinecode.dat"), True)
                    ' Copy_length_this and Close_XML run between the copy and the delete, so the
                    ' delete happens only after that pair has run.
                    Copy_length_this()
                    Close_XML()
                    Delete_File(String_Add(Get_File_location(), "onlinecode.dat"))
                End If
            Catch sqlE As Exception
                MsgBox(sqlE.Message, MsgBoxStyle.Critical)
            End Try
            Try
                ' The 2018 file follows the same copy, process and delete order, but it calls
                ' Del_length_this and hides any error.
                If file_exists(String_Add(Get_File_location(), "online2018.dat")) Then
                    IO.File.Copy(String_Add(Get_File_location(), "online2018.dat"), String_Add(Get_File_location(), "offline2018.dat"), True)
                    Del_length_this()
                    Close_XML()
                    Delete_File(String_Add(Get_File_location(), "online2018.dat"))
                End If
            Catch sqlE As Exception
            End Try
            Try
                ' chinanmasset.dat is seeded from chinanmasset.org only when it is missing, so an
                ' existing .dat is never overwritten here.
                If file_exists(String_Add(Get_File_location(), "chinanmasset.dat")) = False Then
                    IO.File.Copy(String_Add(Get_File_location(), "chinanmasset.org"), String_Add(Get_File_location(), "chinanmasset.dat"), True)
                End If
            Catch sqlE As Exception
            End Try
        Catch sqlE As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Verifies the typed activation code against the registration ID. It decodes the ID, cuts it
    ''' into three 13-character segments, transforms each with SystemHelpers.Reverse and XORs it
    ''' with the caller's scrambled CD-key parts. On a match it sets feature flags, writes key files
    ''' and saves the registration. The outcome is reported through chkhd_, the flags and closing
    ''' the form, not through the return value.
    ''' </summary>
    Public Function getHScrambleMultiuser_GoldMine(ByVal scdKey1 As String, ByVal scdKey2 As String, ByVal scdKey3 As String) As Object
        Dim tmpDesKey As String
        tmpDesKey = Get_WebString_Info(txt_RegID.Text)
        ' Start positions 1, 14 and 27 step by the length 13, so the three segments are adjacent
        ' pieces of the decoded ID.
        CDKey1 = Mid_Str(tmpDesKey, 1, 13)
        CDKey2 = Mid_Str(tmpDesKey, 14, 13)
        CDKey3 = Mid_Str(tmpDesKey, 27, 13)

        ' Each segment uses its own pair of Reverse parameters (7/18, 5/17, 9/20); the same pairs
        ' appear in the Scramble_Key calls elsewhere in the class.
        CDKey1 = SystemHelpers.Reverse(CDKey1, 7, 18)
        CDKey2 = SystemHelpers.Reverse(CDKey2, 5, 17)
        CDKey3 = SystemHelpers.Reverse(CDKey3, 9, 20)

        Dim FinalKey1 As String = SystemHelpers.xor_(CDKey1, scdKey1)
        Dim FinalKey2 As String = SystemHelpers.xor_(CDKey2, scdKey2)
        Dim FinalKey3 As String = SystemHelpers.xor_(CDKey3, scdKey3)

        strValue1 = FinalKey1
        strValue2 = FinalKey2
        strValue3 = FinalKey3

        ' An empty result on any part skips both the success path and the error tooltip, so the
        ' form simply stays open.
        If strValue1 <> "" And strValue2 <> "" And strValue3 <> "" Then
            If strValue1 = txt_ACT1.Text And strValue2 = txt_ACT2.Text And strValue3 = txt_ACT3.Text Then
                chkhd_ = True
                Dim sg_len_1 As Integer
                ' The numeric value of the first CD-key box picks the feature tier. Values 1 to 4
                ' turn on flags 03 to 06, values 5 and 6 turn on 03 to 05, and values 9 and 10
                ' turn on only 03. Any other value (0, 7, 8, 11 and up) leaves the flags as they
                ' were.
                sg_len_1 = CInt(Val_Str(txt_CDKey1.Text))
                If (sg_len_1 < 1) = False And (sg_len_1 > 4) = False Then
                    ConfigValues.FeatureFlag03 = True
                    ConfigValues.FeatureFlag04 = True
                    ConfigValues.FeatureFlag05 = True
                    ConfigValues.FeatureFlag06 = True
                ElseIf (sg_len_1 < 5) = False And sg_len_1 < 7 Then
                    ConfigValues.FeatureFlag03 = True
                    ConfigValues.FeatureFlag04 = True
                    ConfigValues.FeatureFlag05 = True
                    ConfigValues.FeatureFlag06 = False
                ElseIf (sg_len_1 < 9) = False And sg_len_1 < 11 Then
                    ConfigValues.FeatureFlag03 = True
                    ConfigValues.FeatureFlag04 = False
                    ConfigValues.FeatureFlag05 = False
                    ConfigValues.FeatureFlag06 = False
                End If

                ' create_sup_file writes CDKey1 to CDKey3, which hold the Reverse output from
                ' above, so it must run after those lines.
                create_sup_file()

                Dim Appdpath_ As String = ""

                Try
                    ' With a decoded date string longer than 9 characters, the value is taken from
                    ' its 9th character onward. Otherwise the first 9 characters of
                    ' Get_WebString_Info("") are used. Any exception leaves Appdpath_ empty.
                    If String_Len(Get_WebDate_Info(txt_RegID.Text)) > 9 Then
                        Appdpath_ = Mid_Str(Get_WebDate_Info(txt_RegID.Text), 9)
                    Else
                        Appdpath_ = Left_Str(Get_WebString_Info(""), 9)
                    End If
                Catch sqlE As Exception
                End Try

                ' The target folder is the drive root of My Documents plus MYGSTDATA. For example,
                ' "C:\Users\me\Documents" gives Left 3 = "C:\" and then "C:\MYGSTDATA". The client
                ' count passes through Val_Str, so non-numeric text becomes "0".
                Dim chkexist As Boolean = SystemHelpers.registration_save(String_Add(Left_Str(Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments), 3), "MYGSTDATA"), CStr(Val_Str(txt_Noofclients.Text)), Appdpath_)
                chkhd_ = True
                ConfigValues.FeatureFlag01 = True

                ' Only the 9 to 10 tier moves the online licence files to their offline names.
                If (sg_len_1 < 9) = False And sg_len_1 < 11 Then
                    Move_Code_Files()
                End If
                Me.Close()
            Else
                ' On a mismatch the tooltip shows for 3000 ms and focus returns to the first
                ' activation box for another try.
                SystemHelpers.Tooltip.ShowTip(txt_ACT1, "Invalid Code", "Invalid Registration Id. Try again..", 3000, ToolTipIcon.Error)
                txt_ACT1.Focus()
            End If

        End If
        Return getHScrambleMultiuser_GoldMine
    End Function

    ''' <summary>
    ''' Writes C:\MYGSTDATA\UsrKey.ini (on the My Documents drive) with three tilde-joined lines:
    ''' the typed CD key, the scrambled segments and the activation code. It then copies that file
    ''' under several backup names and reports whether registration completed.
    ''' </summary>
    Private Sub create_sup_file()
        Dim t2sr As Scripting.TextStream
        Dim fso As New Scripting.FileSystemObject
        Dim strValue8 As String
        Dim AppdpathC As String = ""
        AppdpathC = String_Add(Left_Str(Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments), 3), "MYGSTDATA")
        strValue8 = String_Add(AppdpathC, "\UsrKey.ini")
        ' The existing file is deleted with force=True, so a read-only copy does not block
        ' rewriting it.
        If fso.FileExists(strValue8) Then
            fso.DeleteFile(strValue8, True)
        End If
        ' CreateTextFile(path, overwrite:=True, unicode:=False) writes an ASCII text file.
        t2sr = fso.CreateTextFile(strValue8, True, False)

        ' Line order is fixed at CD key, then scrambled key, then activation; each line uses "~"
        ' as the separator, e.g. "12345~ABCDE~FGHIJ".
        write_in_text_file(t2sr, txt_CDKey1.Text & "~" & txt_CDKey2.Text & "~" & txt_CDKey3.Text)
        write_in_text_file(t2sr, CDKey1 & "~" & CDKey2 & "~" & CDKey3)
        write_in_text_file(t2sr, txt_ACT1.Text & "~" & txt_ACT2.Text & "~" & txt_ACT3.Text)
        Close_Text(t2sr)
        t2sr = Nothing

        ' Modified_File and Change_Info run after UsrKey.ini is closed and before the copies are
        ' made.
        Modified_File()
        Change_Info()

        strValue8 = String_Add(AppdpathC, "\UsrKey_1.ini")
        If file_exists(strValue8) Then
            Delete_File(strValue8)
        End If
        ' Copies to UsrKey_1 and UsrKey_2 always happen. UsrKey_1 is then deleted again and
        ' rewritten further down.
        File_Coppy(String_Add(AppdpathC, "\UsrKey.ini"), strValue8)
        strValue8 = String_Add(AppdpathC, "\UsrKey_2.ini")
        If file_exists(strValue8) Then
            Delete_File(strValue8)
        End If
        File_Coppy(String_Add(AppdpathC, "\UsrKey.ini"), strValue8)
        strValue8 = String_Add(AppdpathC, "\UsrKey_1.ini")
        If file_exists(strValue8) Then
            Delete_File(strValue8)
        End If
        If ConfigValues.FeatureFlag05 Then
            File_Coppy(String_Add(AppdpathC, "\UsrKey.ini"), strValue8)
            strValue8 = String_Add(AppdpathC, "\UsrKey_3.ini")
            If file_exists(strValue8) Then
                Delete_File(strValue8)
            End If
        End If
        File_Coppy(String_Add(AppdpathC, "\UsrKey.ini"), strValue8)
        ' UsrKey_b1 and UsrKey_b2 are refreshed the same way, deleted first and then copied.
        strValue8 = String_Add(AppdpathC, "\UsrKey_b1.ini")
        If file_exists(strValue8) Then
            Delete_File(strValue8)
        End If
        File_Coppy(String_Add(AppdpathC, "\UsrKey.ini"), strValue8)
        strValue8 = String_Add(AppdpathC, "\UsrKey_b2.ini")
        If file_exists(strValue8) Then
            Delete_File(strValue8)
        End If
        File_Coppy(String_Add(AppdpathC, "\UsrKey.ini"), strValue8)

        ' Completion is judged only by c0724online.dat being present in the program folder, not by
        ' the files written above.
        If file_exists(String_Add(Get_File_location(), "c0724online.dat")) = False Then
            SystemHelpers.E_M_path("Warning", "Registration not completed.")
            Exit Sub
        End If

        SystemHelpers.E_M_path("Information", "Registration completed.")
    End Sub

    ''' <summary>
    ''' Writes UsrHstinfo.ini in the program folder with the same three-line layout as UsrKey.ini.
    ''' The scrambled segments are cut to their first 13 characters.
    ''' </summary>
    Private Sub save_onDemand()
        Dim tsr As Scripting.TextStream
        Dim fso As New Scripting.FileSystemObject
        Dim tsfile As String = String_Add(Get_File_location(), "UsrHstinfo.ini")

        ' A failed delete is ignored, because CreateTextFile with overwrite=True replaces the file
        ' anyway.
        If fso.FileExists(tsfile) Then
            Try
                fso.DeleteFile(tsfile, True)
            Catch sqlE As Exception
            End Try
        End If
        tsr = fso.CreateTextFile(tsfile, True, False)

        write_in_text_file(tsr, txt_CDKey1.Text & "~" & txt_CDKey2.Text & "~" & txt_CDKey3.Text)
        ' Mid(x, 1, 13) keeps at most 13 characters and returns the whole string when it is
        ' shorter, e.g. a 10-character segment stays at 10.
        write_in_text_file(tsr, Mid(CDKey1, 1, 13) & "~" & Mid(CDKey2, 1, 13) & "~" & Mid(CDKey3, 1, 13))
        write_in_text_file(tsr, txt_ACT1.Text & "~" & txt_ACT2.Text & "~" & txt_ACT3.Text)
        Close_Text(tsr)
        tsr = Nothing
        fso = Nothing
    End Sub

    ''' <summary>
    ''' Pads with "0" or truncates to exactly 16 characters. For example, "ABC" (length 3) gets Left
    ''' of 13 zeros appended to give "ABC0000000000000", and a 20-character input keeps its first
    ''' 16.
    ''' </summary>
    Public Function makeString16Charlong(ByVal strValue1 As String) As String
        Dim iCount16 As String = "0000000000000000"
        If Len_int(strValue1) < 16 Then
            makeString16Charlong = String_Add(strValue1, Left_Str(iCount16, 16 - Len_int(strValue1)))
        Else
            makeString16Charlong = Left_Str(strValue1, 16)
        End If
    End Function

    ''' <summary>
    ''' Decodes the string, then replaces each character with its number from
    ''' convert_Asc_to_Charcter, e.g. "AB" becomes "1B" and then "12". The For bound is taken from
    ''' the length before any replacement, and Replace changes every occurrence of that character at
    ''' once.
    ''' </summary>
    Private Function changeCaption(ByVal ch As String) As String
        Dim position As Integer
        ch = Get_WebString_Info(ch)
        For position = 1 To Len_int(ch)
            ch = Replace(ch, Mid_Str(ch, position, 1), CStr(convert_Asc_to_Charcter(Mid_Str(ch, position, 1))))
        Next
        changeCaption = ch
    End Function

    ''' <summary>
    ''' Maps "A" to "Z" to 1 to 26. Any other character goes through Val_Str, so digits map to their
    ''' own value.
    ''' </summary>
    Private Function convert_Asc_to_Charcter(ByVal chstr As String) As Integer
        Select Case chstr
            Case "A"
                convert_Asc_to_Charcter = 1
            Case "B"
                convert_Asc_to_Charcter = 2
            Case "C"
                convert_Asc_to_Charcter = 3
            Case "D"
                convert_Asc_to_Charcter = 4
            Case "E"
                convert_Asc_to_Charcter = 5
            Case "F"
                convert_Asc_to_Charcter = 6
            Case "G"
                convert_Asc_to_Charcter = 7
            Case "H"
                convert_Asc_to_Charcter = 8
            Case "I"
                convert_Asc_to_Charcter = 9
            Case "J"
                convert_Asc_to_Charcter = 10
            Case "K"
                convert_Asc_to_Charcter = 11
            Case "L"
                convert_Asc_to_Charcter = 12
            Case "M"
                convert_Asc_to_Charcter = 13
            Case "N"
                convert_Asc_to_Charcter = 14
            Case "O"
                convert_Asc_to_Charcter = 15
            Case "P"
                convert_Asc_to_Charcter = 16
            Case "Q"
                convert_Asc_to_Charcter = 17
            Case "R"
                convert_Asc_to_Charcter = 18
            Case "S"
                convert_Asc_to_Charcter = 19
            Case "T"
                convert_Asc_to_Charcter = 20
            Case "U"
                convert_Asc_to_Charcter = 21
            Case "V"
                convert_Asc_to_Charcter = 22
            Case "W"
                convert_Asc_to_Charcter = 23
            Case "X"
                convert_Asc_to_Charcter = 24
            Case "Y"
                convert_Asc_to_Charcter = 25
            Case "Z"
                convert_Asc_to_Charcter = 26
            Case Else
                convert_Asc_to_Charcter = CInt(Val_Str(chstr))
        End Select
    End Function

    Private Sub btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Close.Click
        ' Dispose after Close releases the form, so the caller cannot show this instance again.
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Deletes Support.ini from the program folder. A second identical attempt runs if the file is
    ''' still there after the first.
    ''' </summary>
    Private Sub Delete_Support_File()
        Try
            If file_exists(String_Add(Get_File_location(), "Support.ini")) Then
                Delete_File(String_Add(Get_File_location(), "Support.ini"))
            End If
        Catch sqlE As Exception
        End Try
        Try
            If file_exists(String_Add(Get_File_location(), "Support.ini")) Then
                Delete_File(String_Add(Get_File_location(), "Support.ini"))
            End If
        Catch sqlE As Exception
        End Try
    End Sub

    Private Sub txt_CDKey1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_CDKey1.TextChanged
        ' Focus jumps to the next box once 5 characters are entered, so a key can be typed as one
        ' run.
        If String_Len(txt_CDKey1.Text) = 5 Then
            txt_CDKey2.Focus()
        End If
    End Sub

    Private Sub txt_CDKey2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_CDKey2.TextChanged
        ' The second CD-key part is forced to uppercase on every change.
        txt_CDKey2.Text = StrConv(txt_CDKey2.Text, VbStrConv.Uppercase)
        If String_Len(txt_CDKey2.Text) = 5 Then
            txt_CDKey3.Focus()
        End If
    End Sub

    Private Sub txt_ACT1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_ACT1.TextChanged
        ' The activation boxes are uppercased so the typed text is compared in one letter case
        ' against the computed triplet.
        txt_ACT1.Text = StrConv(txt_ACT1.Text, VbStrConv.Uppercase)
        If String_Len(txt_ACT1.Text) = 5 Then
            txt_ACT2.Focus()
        End If
    End Sub

    Private Sub txt_ACT2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_ACT2.TextChanged
        txt_ACT2.Text = StrConv(txt_ACT2.Text, VbStrConv.Uppercase)
        If String_Len(txt_ACT2.Text) = 5 Then
            txt_ACT3.Focus()
        End If
    End Sub

    Private Sub txt_ACT3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_ACT3.TextChanged
    End Sub

    Private Sub txt_CDKey3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_CDKey3.TextChanged
    End Sub

    ''' <summary>
    ''' Same online-authorisation routine as LinkLabel1_LinkClicked, but with no Handles clause.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked_(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If IsOnline() Then
            Try
                StatusUpdate_()
                OnLineOfflineMode(Me)
                StatusUpdate_()
                Dim CallId_ As String
                Dim Gtin_Xml_data As New Xml.XmlDocument
                Dim Myneeww As WebGSTUtil.com.lansavia.Service1 = GstOnline_SERiVCE()
                CallId_ = SystemHelpers.SharedValue

                If String_Len(CallId_) >= 1 Then
                    Gtin_Xml_data.LoadXml(Myneeww.Proauth2020(CallId_, "MULTIUSER"))
                End If
            Catch sqlE As Exception
            End Try
        Else
            Dim response As MsgBoxResult = MsgBox("Internet connection is not available.", MsgBoxStyle.Exclamation, "Connection")
        End If
    End Sub

    ''' <summary>
    ''' Looks up activation details online instead of trusting typed codes. It runs the same CD-key
    ''' range test as Check_Registration to choose between the pre-2018 and the 2018 service path.
    ''' </summary>
    Private Sub btn_checkold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_checkold.Click
        ' All three CD-key parts must be non-empty, because the web lookup sends them joined by
        ' "~".
        If String_Len(txt_CDKey1.Text) = 0 Or String_Len(txt_CDKey2.Text) = 0 Or String_Len(txt_CDKey3.Text) = 0 Then
            SystemHelpers.Tooltip.ShowTip(txt_CDKey1, "CD Key", "Please enter the complete CD Key.", 3000, ToolTipIcon.Warning)
            txt_CDKey1.Focus()
            Exit Sub
        End If

        ' And binds tighter than Or in VB, so this test passes when the first CD-key part lies
        ' inside any of four closed ranges: TextSetting16 to 17, 20 to 21, 24 to 25 or 28 to 29.
        ' Each bound passes through Val_Str.
        If (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting16)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting17)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting20)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting21)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting24)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting25)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting28)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting29)) = True Then
            getHScrambleMultiuser_Service()
            Exit Sub
        End If

        ' Values in the ranges TextSetting18 to 19, 22 to 23, 26 to 27 or 30 to 31 select the 2018
        ' scheme. Values in neither group fall through to the error tooltip.
        If (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting18)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting19)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting22)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting23)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting26)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting27)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting30)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting31)) = True Then
            getHScrambleMultiuser_Service2018()
            Exit Sub
        End If

        SystemHelpers.Tooltip.ShowTip(txt_ACT1, "Invalid Code", "Invalid Registration Id. Try again..", 3000, ToolTipIcon.Error)
        txt_ACT1.Focus()
    End Sub

    ''' <summary>
    ''' Validates the typed codes and sends them to the scheme that matches the first CD-key part's
    ''' range. chkhd_ is reset first, so only a match in this pass can stop FormClosing from killing
    ''' the host.
    ''' </summary>
    Private Sub Check_Registration()
        chkhd_ = False
        Dim strKey1 As String, strKey2 As String, strKey3 As String

        If String_Len(txt_CDKey1.Text) = 0 Or String_Len(txt_CDKey2.Text) = 0 Or String_Len(txt_CDKey3.Text) = 0 Then
            SystemHelpers.Tooltip.ShowTip(txt_CDKey1, "CD Key", "Please enter the complete CD Key.", 3000, ToolTipIcon.Warning)
            txt_CDKey1.Focus()
            Exit Sub
        End If

        ' The first activation box needs at least 3 characters; lengths 0, 1 and 2 are rejected.
        If String_Len(txt_ACT1.Text) = 0 Or String_Len(txt_ACT1.Text) = 1 Or String_Len(txt_ACT1.Text) = 2 Then
            SystemHelpers.Tooltip.ShowTip(txt_ACT1, "Activation", "Please enter the complete Activation code.", 3000, ToolTipIcon.Warning)
            txt_ACT1.Focus()
            Exit Sub
        End If

        ' In demo mode every registration attempt is rejected with the invalid-code tooltip.
        If ConfigValues.FeatureFlag15 Then
            SystemHelpers.Tooltip.ShowTip(txt_ACT1, "Invalid Code", "Invalid Registration Id. Try again..", 3000, ToolTipIcon.Error)
            txt_ACT1.Focus()
            Exit Sub
        End If

        If (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting16)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting17)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting20)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting21)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting24)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting25)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting28)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting29)) = True Then
            strKey1 = Scramble_Key(txt_CDKey1.Text, 7, 18)
            strKey2 = Scramble_Key(txt_CDKey2.Text, 5, 17)
            ' The third part's first scramble parameter comes from the client-count box through
            ' Get_WebDate_Info and Val_Str. Non-numeric text gives 0.
            strKey3 = Scramble_Key(txt_CDKey3.Text, CInt(Val_Str(Get_WebDate_Info(txt_Noofclients.Text))), 20)
            getHScrambleMultiuser(strKey1, strKey2, strKey3)
            Exit Sub
        End If

        If (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting18)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting19)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting22)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting23)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting26)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting27)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting30)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting31)) = True Then
            strKey1 = Scramble_Key2018(txt_CDKey1.Text, 7, 18)
            strKey2 = Scramble_Key2018(txt_CDKey2.Text, 5, 17)
            strKey3 = Scramble_Key2018(txt_CDKey3.Text, CInt(Val_Str(Get_WebDate_Info(txt_Noofclients.Text))), 20)
            ' The 2018 path uses Scramble_Key2018, while the earlier branch uses Scramble_Key.
            ' Each verifier must get keys from the matching scrambler.
            getHScrambleMultiuser2018(strKey1, strKey2, strKey3)
            Exit Sub
        End If

        SystemHelpers.Tooltip.ShowTip(txt_ACT1, "Invalid Code", "Invalid Registration Id. Try again..", 3000, ToolTipIcon.Error)
        txt_ACT1.Focus()
    End Sub

    ''' <summary>
    ''' Online check for pre-2018 keys. It fetches the activation key, the system key and the client
    ''' count for the typed CD key, and matches the system key against four identifiers of this
    ''' machine. It rebuilds the expected activation triplet from the matched identifier and
    ''' compares it with the server's triplet. On success it fills the form with the server values
    ''' and reruns Check_Registration as the local check.
    ''' </summary>
    Public Function getHScrambleMultiuser_Service() As Object
        getHScrambleMultiuser_Service = False
        Dim strActivation As String = ""
        Dim strSystemKey As String = ""
        Dim iClients As Integer = 0
        Dim strDecoded As String, strKey1 As String, strKey2 As String, strKey3 As String
        Dim strFinal1 As String, strFinal2 As String, strFinal3 As String
        Dim strAct1 As String, strAct2 As String, strAct3 As String, strMatched As String
        Dim strMacKey As String = ""
        Dim strDiskKey As String = ""
        Dim strSysKey As String = ""
        Dim strUserKey As String = ""
        Dim iMatch As Integer = 0
        ' The CD key is sent as "part1~part2~part3".
        Dim strCDKeys As String = txt_CDKey1.Text & "~" & txt_CDKey2.Text & "~" & txt_CDKey3.Text
        Dim objService As WebGSTUtil.com.lansavia.Service1 = GstOnline_SERiVCE()
        Dim objHeader As New WebGSTUtil.com.lansavia.AuthHeader
        objHeader.UserName = "YOUR_SERVICE_USER"
        objHeader.Password = "YOUR_SERVICE_PASSWORD"
        objService.AuthHeaderValue = objHeader
        ' GetManDetails runs outside any Try, so a network or service failure propagates to the
        ' caller of the button handler.
        Dim objDetails As WebGSTUtil.com.lansavia.ManDetails = objService.GetManDetails(strCDKeys)
        strActivation = objDetails.ActivationKey
        strSystemKey = objDetails.SystemKey
        iClients = objDetails.NoOfClients

        ' c0724online.dat is restored from c0724offline.dat when missing. create_sup_file later
        ' treats that file's presence as the sign of completed registration.
        If file_exists(String_Add(Get_File_location(), "c0724online.dat")) = False Then
            If file_exists(String_Add(Get_File_location(), "c0724offline.dat")) Then
                Try
                    IO.File.Copy(String_Add(Get_File_location(), "c0724offline.dat"), String_Add(Get_File_location(), "c0724online.dat"), True)
                Catch sqlE As Exception
                End Try
            End If
        End If

        Try
            ' Each of the four identifiers is computed in its own Try, so one failing source
            ' leaves its variable as "" and the other sources still get checked.
            strMacKey = Get_Mac_Key(Get_Mac_Address())
        Catch sqlE As Exception
        End Try

        Try
            Dim objDisk As New DllHardDiskNumber.HardDiskNumberClass
            ' The disk number has its spaces removed and its letters turned into numbers through
            ' changeCaption before comparison.
            strDiskKey = changeCaption(Remove_space(CStr(objDisk.GetHardDiskNumber())))
        Catch sqlE As Exception
        End Try

        Try
            Dim String_Array() As String = {"Security Checking"}
            strSysKey = Search_Value_Array(Get_Value_Array(String_Array))
        Catch sqlE As Exception
        End Try

        Try
            Dim String_Array() As String = {"Security Checking"}
            strUserKey = Seacrh_Arrange_Array(Get_Excel_Array(String_Array))
        Catch sqlE As Exception
        End Try

        ' The server's system key must equal at least one local identifier; otherwise the function
        ' returns False and shows the mismatch message.
        If strSystemKey = strMacKey Or strSystemKey = strDiskKey Or strSystemKey = strSysKey Or strSystemKey = strUserKey Then
            If String_Len(Get_WebDate_Info(strActivation)) > 0 Then
                ' The activation key must hold at least two "~" separators; with fewer pieces,
                ' indexing strParts(1) or (2) throws.
                Dim strParts() As String = strActivation.Split(New Char() {"~"c})
                strAct1 = strParts(0)
                strAct2 = strParts(1)
                strAct3 = strParts(2)
            End If

            ' The first match wins in the order MAC, disk, sys, user, and iMatch (0 to 3) records
            ' which one matched for the file moves in getHScrambleMultiuser_.
            If strSystemKey = strMacKey Then
                strMatched = strMacKey
                iMatch = 0
            ElseIf strSystemKey = strDiskKey Then
                strMatched = strDiskKey
                iMatch = 1
            ElseIf strSystemKey = strSysKey Then
                strMatched = strSysKey
                iMatch = 2
            ElseIf strSystemKey = strUserKey Then
                strMatched = strUserKey
                iMatch = 3
            End If

            strDecoded = Get_WebString_Info(strMatched)
            CDKey1 = Mid_Str(strDecoded, 1, 13)
            CDKey2 = Mid_Str(strDecoded, 14, 13)
            CDKey3 = Mid_Str(strDecoded, 27, 13)

            CDKey1 = Scramble_Key(CDKey1, 7, 18)
            CDKey2 = Scramble_Key(CDKey2, 5, 17)
            ' The third segment is scrambled with the server's client count here. The local check
            ' scrambles it with the count taken from the client-count box.
            CDKey3 = Scramble_Key(CDKey3, iClients, 20)

            ' Scrambled CD-key parts are computed only inside this range test, which is the same
            ' one btn_checkold used to pick this function.
            If (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting16)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting17)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting20)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting21)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting24)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting25)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting28)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting29)) = True Then
                strKey1 = Scramble_Key(txt_CDKey1.Text, 7, 18)
                strKey2 = Scramble_Key(txt_CDKey2.Text, 5, 17)
                strKey3 = Scramble_Key(txt_CDKey3.Text, iClients, 20)
            End If

            strFinal1 = Scramble_Key(CDKey1, strKey1)
            strFinal2 = Scramble_Key(CDKey2, strKey2)
            strFinal3 = Scramble_Key(CDKey3, strKey3)
            strValue1 = strFinal1
            strValue2 = strFinal2
            strValue3 = strFinal3

            If strValue1 <> "" And strValue2 <> "" And strValue3 <> "" Then
                ' All three rebuilt parts must equal the server's activation parts, in order.
                If strValue1 = strAct1 And strValue2 = strAct2 And strValue3 = strAct3 Then
                    getHScrambleMultiuser_Service = True
                End If
            End If
        End If

        If getHScrambleMultiuser_Service = True Then
            ' The typed CD key is stored in TextSetting02 in the same "~" form used for the
            ' lookup.
            ConfigValues.TextSetting02 = txt_CDKey1.Text & "~" & txt_CDKey2.Text & "~" & txt_CDKey3.Text
            txt_RegID.Text = strMatched
            txt_ACT1.Text = strAct1
            txt_ACT2.Text = strAct2
            txt_ACT3.Text = strAct3
            txt_Noofclients.Text = CStr(iClients)
            ' The file moves for the matched identifier run before Check_Registration, so that the
            ' local pass sees the rearranged files.
            getHScrambleMultiuser_(CShort(iMatch))
            ' Check_Registration now reads the server-filled boxes and sets chkhd_ on a match.
            ' That keeps the following Close from killing the host.
            Check_Registration()
            Me.Close()
        Else
            Dim response As MsgBoxResult = MsgBox("Activation details do not match this computer.", MsgBoxStyle.Critical, "Registration")
        End If
        Return getHScrambleMultiuser_Service
    End Function

    ''' <summary>
    ''' The 2018 counterpart of getHScrambleMultiuser_Service. It decodes with Decrypt_Key2018 and
    ''' scrambles and combines with the 2018 routines. The third decoded segment uses the fixed
    ''' parameter 9, and the entered key still uses the server's client count.
    ''' </summary>
    Public Function getHScrambleMultiuser_Service2018() As Object
        getHScrambleMultiuser_Service2018 = False
        Dim strActivation As String = ""
        Dim strSystemKey As String = ""
        Dim iClients As Integer = 0
        Dim strDecoded As String, strKey1 As String, strKey2 As String, strKey3 As String
        Dim strFinal1 As String, strFinal2 As String, strFinal3 As String
        Dim strAct1 As String, strAct2 As String, strAct3 As String, strMatched As String
        Dim strMacKey As String = ""
        Dim strDiskKey As String = ""
        Dim strSysKey As String = ""
        Dim strUserKey As String = ""
        Dim iMatch As Integer = 0
        Dim strCDKeys As String = txt_CDKey1.Text & "~" & txt_CDKey2.Text & "~" & txt_CDKey3.Text
        Dim objService As WebGSTUtil.com.lansavia.Service1 = GstOnline_SERiVCE()
        Dim objHeader As New WebGSTUtil.com.lansavia.AuthHeader
        objHeader.UserName = "YOUR_SERVICE_USER"
        objHeader.Password = "YOUR_SERVICE_PASSWORD"
        objService.AuthHeaderValue = objHeader
        Dim objDetails As WebGSTUtil.com.lansavia.ManDetails = objService.GetManDetails(strCDKeys)
        strActivation = objDetails.ActivationKey
        strSystemKey = objDetails.SystemKey
        iClients = objDetails.NoOfClients

        If file_exists(String_Add(Get_File_location(), "c0724online.dat")) = False Then
            If file_exists(String_Add(Get_File_location(), "c0724offline.dat")) Then
                Try
                    IO.File.Copy(String_Add(Get_File_location(), "c0724offline.dat"), String_Add(Get_File_location(), "c0724online.dat"), True)
                Catch sqlE As Exception
                End Try
            End If
        End If

        Try
            strMacKey = Get_Mac_Key(Get_Mac_Address())
        Catch sqlE As Exception
        End Try

        Try
            Dim objDisk As New DllHardDiskNumber.HardDiskNumberClass
            strDiskKey = changeCaption(Remove_space(CStr(objDisk.GetHardDiskNumber())))
        Catch sqlE As Exception
        End Try

        Try
            Dim String_Array() As String = {"Security Checking"}
            strSysKey = Search_Value_Array(Get_Value_Array(String_Array))
        Catch sqlE As Exception
        End Try

        Try
            Dim String_Array() As String = {"Security Checking"}
            strUserKey = Seacrh_Arrange_Array(Get_Excel_Array(String_Array))
        Catch sqlE As Exception
        End Try

        ' Identifier matching, triplet splitting and the iMatch order are the same as in the
        ' pre-2018 service path.
        If strSystemKey = strMacKey Or strSystemKey = strDiskKey Or strSystemKey = strSysKey Or strSystemKey = strUserKey Then
            If String_Len(Get_WebDate_Info(strActivation)) > 0 Then
                Dim strParts() As String = strActivation.Split(New Char() {"~"c})
                strAct1 = strParts(0)
                strAct2 = strParts(1)
                strAct3 = strParts(2)
            End If

            If strSystemKey = strMacKey Then
                strMatched = strMacKey
                iMatch = 0
            ElseIf strSystemKey = strDiskKey Then
                strMatched = strDiskKey
                iMatch = 1
            ElseIf strSystemKey = strSysKey Then
                strMatched = strSysKey
                iMatch = 2
            ElseIf strSystemKey = strUserKey Then
                strMatched = strUserKey
                iMatch = 3
            End If

            ' Decrypt_Key2018 replaces Get_WebString_Info here, so a registration ID from the
            ' other scheme will not decode to the same segments.
            strDecoded = Decrypt_Key2018(strMatched)
            CDKey1 = Mid_Str(strDecoded, 1, 13)
            CDKey2 = Mid_Str(strDecoded, 14, 13)
            CDKey3 = Mid_Str(strDecoded, 27, 13)

            CDKey1 = Scramble_Key2018(CDKey1, 7, 18)
            CDKey2 = Scramble_Key2018(CDKey2, 5, 17)
            CDKey3 = Scramble_Key2018(CDKey3, 9, 20)

            ' The 2018 range set (TextSetting18 to 19, 22 to 23, 26 to 27, 30 to 31) guards the
            ' entered-key scrambling.
            If (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting18)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting19)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting22)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting23)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting26)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting27)) = True Or (Val_Str(txt_CDKey1.Text) >= Val_Str(ConfigValues.TextSetting30)) = True And (Val_Str(txt_CDKey1.Text) <= Val_Str(ConfigValues.TextSetting31)) = True Then
                strKey1 = Scramble_Key2018(txt_CDKey1.Text, 7, 18)
                strKey2 = Scramble_Key2018(txt_CDKey2.Text, 5, 17)
                strKey3 = Scramble_Key2018(txt_CDKey3.Text, iClients, 20)
            End If

            strFinal1 = Combine_Key2018(CDKey1, strKey1)
            strFinal2 = Combine_Key2018(CDKey2, strKey2)
            strFinal3 = Combine_Key2018(CDKey3, strKey3)
            strValue1 = strFinal1
            strValue2 = strFinal2
            strValue3 = strFinal3

            If strValue1 <> "" And strValue2 <> "" And strValue3 <> "" Then
                If strValue1 = strAct1 And strValue2 = strAct2 And strValue3 = strAct3 Then
                    getHScrambleMultiuser_Service2018 = True
                End If
            End If
        End If

        If getHScrambleMultiuser_Service2018 = True Then
            ConfigValues.TextSetting02 = txt_CDKey1.Text & "~" & txt_CDKey2.Text & "~" & txt_CDKey3.Text
            txt_RegID.Text = strMatched
            txt_ACT1.Text = strAct1
            txt_ACT2.Text = strAct2
            txt_ACT3.Text = strAct3
            txt_Noofclients.Text = CStr(iClients)
            ' Same file moves, then the local check and Close, as in the pre-2018 service path.
            getHScrambleMultiuser_(CShort(iMatch))
            Check_Registration()
            Me.Close()
        Else
            Dim response As MsgBoxResult = MsgBox("Activation details do not match this computer.", MsgBoxStyle.Critical, "Registration")
        End If
        Return getHScrambleMultiuser_Service2018
    End Function

    ''' <summary>
    ''' Local 2018 verification of the typed activation code. It decodes the registration ID,
    ''' scrambles the three segments and combines each with the caller's scrambled CD-key part, then
    ''' compares the result with the activation boxes. On a match it records the registration, sets
    ''' the scheme flags and saves.
    ''' </summary>
    Public Function getHScrambleMultiuser2018(ByVal scdKey1 As String, ByVal scdKey2 As String, ByVal scdKey3 As String) As Object
        Dim tmpDesKey As String

        tmpDesKey = Decrypt_Key2018(txt_RegID.Text)
        CDKey1 = Mid_Str(tmpDesKey, 1, 13)
        CDKey2 = Mid_Str(tmpDesKey, 14, 13)
        CDKey3 = Mid_Str(tmpDesKey, 27, 13)

        CDKey1 = Scramble_Key2018(CDKey1, 7, 18)
        CDKey2 = Scramble_Key2018(CDKey2, 5, 17)
        ' The third segment always uses 9 as its parameter here. The pre-2018 local check reads
        ' that value from the client-count box instead.
        CDKey3 = Scramble_Key2018(CDKey3, 9, 20)

        Dim FinalKey1 As String = Combine_Key2018(CDKey1, scdKey1)
        Dim FinalKey2 As String = Combine_Key2018(CDKey2, scdKey2)
        Dim FinalKey3 As String = Combine_Key2018(CDKey3, scdKey3)

        strValue1 = FinalKey1
        strValue2 = FinalKey2
        strValue3 = FinalKey3

        If strValue1 <> "" And strValue2 <> "" And strValue3 <> "" Then
            If strValue1 = txt_ACT1.Text And strValue2 = txt_ACT2.Text And strValue3 = txt_ACT3.Text Then
                chkhd_ = True
                ConfigValues.FeatureFlag01 = True
                ' save_onDemand writes the CDKey segments assigned above, so the success path must
                ' follow these assignments.
                save_onDemand()
                ' SharedValue keeps the first CD-key part; the link-label handler sends it to the
                ' authorisation call.
                SystemHelpers.SharedValue = txt_CDKey1.Text

                Dim sg_len_1 As Integer = CInt(Val_Str(txt_CDKey1.Text))
                ' A first part inside the pre-2018 ranges sets FeatureFlag09. Inside the 2018
                ' ranges it clears FeatureFlag09 and sets FeatureFlag10. Outside both, the flags
                ' stay unchanged.
                If (sg_len_1 >= Val_Str(ConfigValues.TextSetting16)) = True And (sg_len_1 <= Val_Str(ConfigValues.TextSetting17)) = True Or (sg_len_1 >= Val_Str(ConfigValues.TextSetting20)) = True And (sg_len_1 <= Val_Str(ConfigValues.TextSetting21)) = True Or (sg_len_1 >= Val_Str(ConfigValues.TextSetting24)) = True And (sg_len_1 <= Val_Str(ConfigValues.TextSetting25)) = True Or (sg_len_1 >= Val_Str(ConfigValues.TextSetting28)) = True And (sg_len_1 <= Val_Str(ConfigValues.TextSetting29)) = True Then
                    ConfigValues.FeatureFlag09 = True
                ElseIf (sg_len_1 >= Val_Str(ConfigValues.TextSetting18)) = True And (sg_len_1 <= Val_Str(ConfigValues.TextSetting19)) = True Or (sg_len_1 >= Val_Str(ConfigValues.TextSetting22)) = True And (sg_len_1 <= Val_Str(ConfigValues.TextSetting23)) = True Or (sg_len_1 >= Val_Str(ConfigValues.TextSetting26)) = True And (sg_len_1 <= Val_Str(ConfigValues.TextSetting27)) = True Or (sg_len_1 >= Val_Str(ConfigValues.TextSetting30)) = True And (sg_len_1 <= Val_Str(ConfigValues.TextSetting31)) = True Then
                    ConfigValues.FeatureFlag09 = False
                    ConfigValues.FeatureFlag10 = True
                End If

                ' Files move only when the first part lies in the single span from TextSetting16
                ' to TextSetting19.
                If (sg_len_1 >= Val_Str(ConfigValues.TextSetting16)) = True And (sg_len_1 <= Val_Str(ConfigValues.TextSetting19)) = True Then
                    Move_Code_Files()
                End If

                Dim Appdpath_ As String = ""
                Try
                    ' This test runs after Move_Code_Files may have deleted onlinecode.dat and
                    ' online2018.dat. The online2018-only case takes the first 9 characters of the
                    ' decoded date info; any other state takes everything from the 9th character
                    ' on.
                    If file_exists(String_Add(Get_File_location(), "online2018.dat")) = True And file_exists(String_Add(Get_File_location(), "onlinecode.dat")) = False Then
                        Appdpath_ = Left_Str(Get_WebDate_Info(txt_RegID.Text), 9)
                    Else
                        Appdpath_ = Mid_Str(Get_WebDate_Info(txt_RegID.Text), 9)
                    End If
                Catch sqlE As Exception
                End Try

                ' Unlike the GoldMine path, the registration is saved under the program folder
                ' rather than C:\MYGSTDATA.
                Dim chkexist As Boolean = SystemHelpers.registration_save(Get_File_location(), CStr(Val_Str(txt_Noofclients.Text)), Appdpath_)
                Me.Close()
            Else
                SystemHelpers.Tooltip.ShowTip(txt_ACT1, "Invalid Code", "Invalid Registration Id. Try again..", 3000, ToolTipIcon.Error)
                txt_ACT1.Focus()
            End If
        End If
        Return getHScrambleMultiuser2018
    End Function

    ''' <summary>
    ''' Local pre-2018 verification, parallel to getHScrambleMultiuser2018 but using
    ''' Get_WebString_Info, Scramble_Key and a client-count-driven third parameter. On a match it
    ''' sets FeatureFlag09 only for the pre-2018 ranges.
    ''' </summary>
    Public Function getHScrambleMultiuser(ByVal scdKey1 As String, ByVal scdKey2 As String, ByVal scdKey3 As String) As Object
        Dim tmpDesKey As String

        tmpDesKey = Get_WebString_Info(txt_RegID.Text)
        CDKey1 = Mid_Str(tmpDesKey, 1, 13)
        CDKey2 = Mid_Str(tmpDesKey, 14, 13)
        CDKey3 = Mid_Str(tmpDesKey, 27, 13)

        CDKey1 = Scramble_Key(CDKey1, 7, 18)
        CDKey2 = Scramble_Key(CDKey2, 5, 17)
        ' Both this segment and the entered third part (Check_Registration) use the same count
        ' from the client-count box, so they scramble consistently.
        CDKey3 = Scramble_Key(CDKey3, CInt(Val_Str(Get_WebDate_Info(txt_Noofclients.Text))), 20)

        Dim FinalKey1 As String = Scramble_Key(CDKey1, scdKey1)
        Dim FinalKey2 As String = Scramble_Key(CDKey2, scdKey2)
        Dim FinalKey3 As String = Scramble_Key(CDKey3, scdKey3)

        strValue1 = FinalKey1
        strValue2 = FinalKey2
        strValue3 = FinalKey3

        If strValue1 <> "" And strValue2 <> "" And strValue3 <> "" Then
            If strValue1 = txt_ACT1.Text And strValue2 = txt_ACT2.Text And strValue3 = txt_ACT3.Text Then
                chkhd_ = True
                ConfigValues.FeatureFlag01 = True
                save_onDemand()
                SystemHelpers.SharedValue = txt_CDKey1.Text

                Dim sg_len_1 As Integer = CInt(Val_Str(txt_CDKey1.Text))
                If (sg_len_1 >= Val_Str(ConfigValues.TextSetting16)) = True And (sg_len_1 <= Val_Str(ConfigValues.TextSetting17)) = True Or (sg_len_1 >= Val_Str(ConfigValues.TextSetting20)) = True And (sg_len_1 <= Val_Str(ConfigValues.TextSetting21)) = True Or (sg_len_1 >= Val_Str(ConfigValues.TextSetting24)) = True And (sg_len_1 <= Val_Str(ConfigValues.TextSetting25)) = True Or (sg_len_1 >= Val_Str(ConfigValues.TextSetting28)) = True And (sg_len_1 <= Val_Str(ConfigValues.TextSetting29)) = True Then
                    ConfigValues.FeatureFlag09 = True
                End If

                ' Files move only when the first part lies in TextSetting16 to 17, a narrower span
                ' than the 2018 check uses.
                If (sg_len_1 >= Val_Str(ConfigValues.TextSetting16)) = True And (sg_len_1 <= Val_Str(ConfigValues.TextSetting17)) = True Then
                    Move_Code_Files()
                End If

                Dim Appdpath_ As String = ""
                Try
                    ' Same Appdpath_ choice as in the 2018 check, made after any file move above.
                    If file_exists(String_Add(Get_File_location(), "online2018.dat")) = True And file_exists(String_Add(Get_File_location(), "onlinecode.dat")) = False Then
                        Appdpath_ = Left_Str(Get_WebDate_Info(txt_RegID.Text), 9)
                    Else
                        Appdpath_ = Mid_Str(Get_WebDate_Info(txt_RegID.Text), 9)
                    End If
                Catch sqlE As Exception
                End Try

                Dim chkexist As Boolean = SystemHelpers.registration_save(Get_File_location(), CStr(Val_Str(txt_Noofclients.Text)), Appdpath_)
                Me.Close()
            Else
                SystemHelpers.Tooltip.ShowTip(txt_ACT1, "Invalid Code", "Invalid Registration Id. Try again..", 3000, ToolTipIcon.Error)
                txt_ACT1.Focus()
            End If

        End If
        Return getHScrambleMultiuser

    End Function

    ''' <summary>
    ''' Rearranges the licence files for the identifier that matched online. Modes 0 (MAC) and 1
    ''' (disk) shuffle the c0724 and code files in opposite directions. Mode 2 also deletes
    ''' Support.ini and seeds chinanmasset.dat, and mode 3 instead makes sure Support.ini exists.
    ''' Other values do nothing.
    ''' </summary>
    Private Sub getHScrambleMultiuser_(ByVal openMode As Short)
        Select Case openMode
            Case 0
                Try
                    ' Mode 0 keeps c0724online.dat: it is created from the offline copy only if
                    ' missing, then the offline copy is processed and deleted.
                    If file_exists(String_Add(Get_File_location(), "c0724offline.dat")) Then
                        If file_exists(String_Add(Get_File_location(), "c0724online.dat")) = False Then
                            Try
                                IO.File.Copy(String_Add(Get_File_location(), "c0724offline.dat"), String_Add(Get_File_location(), "c0724online.dat"), True)
                            Catch sqlE As Exception
                            End Try
                        End If
                        Del_length_this()
                        Close_XML()
                        Delete_File(String_Add(Get_File_location(), "c0724offline.dat"))
                    End If
                Catch sqlE As Exception
                End Try
                Try
                    If file_exists(String_Add(Get_File_location(), "onlinecode.dat")) Then
                        IO.File.Copy(String_Add(Get_File_location(), "onlinecode.dat"), String_Add(Get_File_location(), "offlinecode.dat"), True)
                        Copy_length_this()
                        Close_XML()
                        Delete_File(String_Add(Get_File_location(), "onlinecode.dat"))
                    End If
                Catch sqlE As Exception
                    ' Failures moving the code file are shown to the user, while the c0724 step
                    ' fails silently.
                    Dim response As MsgBoxResult = MsgBox(sqlE.Message, MsgBoxStyle.Critical)
                End Try
            Case 1
                Try
                    ' Modes 1 to 3 turn c0724online.dat into c0724offline.dat, the reverse of mode
                    ' 0.
                    If file_exists(String_Add(Get_File_location(), "c0724online.dat")) Then
                        IO.File.Copy(String_Add(Get_File_location(), "c0724online.dat"), String_Add(Get_File_location(), "c0724offline.dat"), True)
                        Del_length_this()
                        Close_XML()
                        Delete_File(String_Add(Get_File_location(), "c0724online.dat"))
                    End If
                Catch sqlE As Exception
                End Try
                Try
                    If file_exists(String_Add(Get_File_location(), "offlinecode.dat")) Then
                        ' Mode 1 moves the code file from offline to online with no length or XML
                        ' processing, the reverse of modes 0, 2 and 3.
                        IO.File.Copy(String_Add(Get_File_location(), "offlinecode.dat"), String_Add(Get_File_location(), "onlinecode.dat"), True)
                        Delete_File(String_Add(Get_File_location(), "offlinecode.dat"))
                    End If
                Catch sqlE As Exception
                    Dim response As MsgBoxResult = MsgBox(sqlE.Message, MsgBoxStyle.Critical)
                End Try
            Case 2
                Try
                    If file_exists(String_Add(Get_File_location(), "c0724online.dat")) Then
                        IO.File.Copy(String_Add(Get_File_location(), "c0724online.dat"), String_Add(Get_File_location(), "c0724offline.dat"), True)
                        Del_length_this()
                        Close_XML()
                        Delete_File(String_Add(Get_File_location(), "c0724online.dat"))
                    End If
                Catch sqlE As Exception
                End Try
                Try
                    If file_exists(String_Add(Get_File_location(), "onlinecode.dat")) Then
                        IO.File.Copy(String_Add(Get_File_location(), "onlinecode.dat"), String_Add(Get_File_location(), "offlinecode.dat"), True)
                        Copy_length_this()
                        Close_XML()
                        Delete_File(String_Add(Get_File_location(), "onlinecode.dat"))
                    End If
                Catch sqlE As Exception
                    Dim response As MsgBoxResult = MsgBox(sqlE.Message, MsgBoxStyle.Critical)
                End Try
                Try
                    ' Mode 2 removes Support.ini, which the form's Load event otherwise recreates
                    ' on the next open.
                    If file_exists(String_Add(Get_File_location(), "Support.ini")) Then
                        Delete_File(String_Add(Get_File_location(), "Support.ini"))
                    End If
                Catch sqlE As Exception
                End Try
                Try
                    If file_exists(String_Add(Get_File_location(), "chinanmasset.dat")) = False Then
                        IO.File.Copy(String_Add(Get_File_location(), "chinanmasset.org"), String_Add(Get_File_location(), "chinanmasset.dat"), True)
                    End If
                Catch sqlE As Exception
                End Try
            Case 3
                Try
                    If file_exists(String_Add(Get_File_location(), "c0724online.dat")) Then
                        IO.File.Copy(String_Add(Get_File_location(), "c0724online.dat"), String_Add(Get_File_location(), "c0724offline.dat"), True)
                        Del_length_this()
                        Close_XML()
                        Delete_File(String_Add(Get_File_location(), "c0724online.dat"))
                    End If
                Catch sqlE As Exception
                End Try
                Try
                    If file_exists(String_Add(Get_File_location(), "onlinecode.dat")) Then
                        IO.File.Copy(String_Add(Get_File_location(), "onlinecode.dat"), String_Add(Get_File_location(), "offlinecode.dat"), True)
                        Copy_length_this()
                        Close_XML()
                        Delete_File(String_Add(Get_File_location(), "onlinecode.dat"))
                    End If
                Catch sqlE As Exception
                End Try
                Try
                    If file_exists(String_Add(Get_File_location(), "Support.ini")) = False Then
                        ' Mode 3 makes sure an empty Support.ini exists, closing the stream at
                        ' once so it stays unlocked.
                        Dim fa As IO.FileStream = IO.File.Create(String_Add(Get_File_location(), "Support.ini"))
                        fa.Close()
                    End If
                Catch sqlE As Exception
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' When a connection is available it refreshes the status, switches online or offline mode
    ''' through OnLineOfflineMode and refreshes the status again. It then sends the saved first
    ''' CD-key part to Proauth2020 with "MULTIUSER" and loads the reply as XML. Any failure is
    ''' swallowed.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If IsOnline() Then
            Try
                StatusUpdate_()
                OnLineOfflineMode(Me)
                StatusUpdate_()
                Dim CallId_ As String
                Dim Gtin_Xml_data As New Xml.XmlDocument
                Dim Myneeww As WebGSTUtil.com.lansavia.Service1 = GstOnline_SERiVCE()
                CallId_ = SystemHelpers.SharedValue

                ' SharedValue is set only by a successful local check, so before one the service
                ' call is skipped.
                If String_Len(CallId_) >= 1 Then
                    ' LoadXml throws on a reply that is not well-formed XML, and the Catch
                    ' swallows that too. The parsed document is not used afterwards.
                    Gtin_Xml_data.LoadXml(Myneeww.Proauth2020(CallId_, "MULTIUSER"))
                End If
            Catch sqlE As Exception
            End Try
        Else
            Dim response As MsgBoxResult = MsgBox("Internet connection is not available.", MsgBoxStyle.Exclamation, "Connection")
        End If
    End Sub
End Class
