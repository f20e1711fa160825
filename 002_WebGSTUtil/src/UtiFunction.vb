Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Net
Imports System.Net.WebResponse
Imports System.Net.NetworkCredential
Imports System.Xml
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.Text
''' <summary>
''' Provides network and file helpers: DES decryption of a file to text, two internet checks that
''' fall back to downloading a known URL through an optional proxy, a ping test, proxy lookup from
''' XML files under the startup folder, and creation of a desktop shortcut. Both internet checks
''' call getproxySetting, which itself deletes and may re-download the settings file, so the files
''' under con_intialProxypath are shared scratch state rewritten on each call. Nearly every step
''' swallows its own exceptions, so failures show up only as False, Nothing or a missing file rather
''' than as thrown errors.
''' </summary>
Public Module UtiFunction
    ''' <summary>
    ''' Key and IV are both the ASCII bytes of sKey, so sKey must give exactly 8 bytes for DES; any
    ''' other length makes the assignment throw, and the empty Catch turns that into a Nothing
    ''' result.
    ''' </summary>
    Public Function DecryptFile(ByVal sInputFilename As String, ByVal sKey As String) As String
        Dim stroutputDecrypt As String

        Try
            Dim DES As New System.Security.Cryptography.DESCryptoServiceProvider()
            'Set the secret key for the DES algorithm
            DES.Key = ASCIIEncoding.ASCII.GetBytes(sKey)
            'Set the initialization vector for the DES algorithm
            DES.IV = ASCIIEncoding.ASCII.GetBytes(sKey)
            'Create the file stream to read the encrypted file back.
            Using fsread As New FileStream(sInputFilename, FileMode.Open, FileAccess.Read)
                'Create the DES decryptor from the DES instance
                Dim ct As ICryptoTransform
                ct = DES.CreateDecryptor
                'Create the crypto stream set to read and to do a DES decryption transform on incoming bytes.
                Using cstream As New CryptoStream(fsread, ct, CryptoStreamMode.Read)
                    'Read the contents of the decrypted file.
                    Using sr As New StreamReader(cstream)
                        ' The whole decrypted stream is read as text; with a wrong key the final
                        ' block's padding check usually fails, and the exception leaves the result
                        ' unset.
                        stroutputDecrypt = sr.ReadToEnd()
                    End Using
                End Using
            End Using

        Catch X As Exception
        End Try

        ' Returns Nothing for a missing file, wrong key or bad data, so callers must test for
        ' Nothing before using the text.
        Return stroutputDecrypt

    End Function
    ''' <summary>
    ''' Tries the quick check first; only when it fails does it attempt a real download, treating
    ''' the presence of the downloaded file as proof of connectivity.
    ''' </summary>
    Public Function IsInternetAvailable() As Boolean
        IsInternetAvailable = Check_Internet_Connection_Rendomestatus()
        If IsInternetAvailable Then
            IsInternetAvailable = True
        Else
            Try
                Dim proxyServer As String = ""
                Dim proxyPort As Integer = 0
                Dim uname As String = ""
                Dim pwd As String = ""
                Dim wc As WebClient = New WebClient()
                ' DownloadFile does not create folders, so the target directory must exist before
                ' the download.
                If Not (System.IO.Directory.Exists(Application.StartupPath & Public_stringData.con_intialProxypath)) Then
                    Directory.CreateDirectory(Application.StartupPath & Public_stringData.con_intialProxypath)
                End If
                ' A leftover file from an earlier run is removed first so that its presence later
                ' reflects only this attempt.
                If (Checkingfile(Application.StartupPath & Public_stringData.con_intialProxypath & Public_stringData.con_proxyFilename)) Then
                    Try
                        My.Computer.FileSystem.DeleteFile(Application.StartupPath & Public_stringData.con_intialProxypath & Public_stringData.con_proxyFilename)
                    Catch ex As Exception
                    End Try
                End If
                Try
                    If (getproxySetting(Application.StartupPath, proxyServer, proxyPort, uname, pwd)) Then
                        If (Not String.IsNullOrEmpty(TrimAll(proxyServer)) And proxyPort > 0) Then
                            Dim pr As New WebProxy(Convertstringtouri("http://" & TrimAll(proxyServer) & ":" & proxyPort))
                            Dim nc As New NetworkCredential(uname, pwd)
                            pr.Credentials = nc
                            wc.Proxy = pr
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' A failed download is swallowed; the missing file is what reports the failure
                    ' below.
                    wc.DownloadFile(Public_stringData.con_WebsiteUrl, Application.StartupPath & Public_stringData.con_intialProxypath & Public_stringData.con_proxyFilename)
                    wc = Nothing
                Catch ex As Exception
                End Try

                DeleteFile()
                ' Checks existence only, so even a zero-byte file counts as connected here.
                If (Checkingfile(Application.StartupPath & Public_stringData.con_intialProxypath & Public_stringData.con_proxyFilename)) Then
                    IsInternetAvailable = True
                End If
            Catch ex As Exception
                ' Any exception outside the inner handlers reports offline.
                IsInternetAvailable = False
            End Try
        End If

    End Function
    ''' <summary>
    ''' Same fallback as IsInternetAvailable, but it writes to the proxy settings file and also
    ''' requires a nonzero size, so an empty download counts as offline.
    ''' </summary>
    Public Function IsInternetAvailable1() As Boolean
        IsInternetAvailable1 = Check_Internet_Connection_Rendomestatus()
        If IsInternetAvailable1 Then
            IsInternetAvailable1 = True
        Else
            Try
                Dim proxyServer As String = ""
                Dim proxyPort As Integer = 0
                Dim uname As String = ""
                Dim pwd As String = ""
                Dim wc As WebClient = New WebClient()
                If Not (System.IO.Directory.Exists(Application.StartupPath & Public_stringData.con_intialProxypath)) Then
                    Directory.CreateDirectory(Application.StartupPath & Public_stringData.con_intialProxypath)
                End If
                If (Checkingfile(Application.StartupPath & Public_stringData.con_intialProxypath & Public_stringData.con_intialproxySettingFilename)) Then
                    Try
                        My.Computer.FileSystem.DeleteFile(Application.StartupPath & Public_stringData.con_intialProxypath & Public_stringData.con_intialproxySettingFilename)
                    Catch ex As Exception
                    End Try
                End If
                Try
                    ' getproxySetting deletes and may re-download this same settings file itself,
                    ' so the file can already be present before the download below runs.
                    If (getproxySetting(Application.StartupPath, proxyServer, proxyPort, uname, pwd)) Then
                        If (Not String.IsNullOrEmpty(TrimAll(proxyServer)) And proxyPort > 0) Then
                            Dim pr As New WebProxy(Convertstringtouri("http://" & TrimAll(proxyServer) & ":" & proxyPort))
                            Dim nc As New NetworkCredential(uname, pwd)
                            pr.Credentials = nc
                            wc.Proxy = pr
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    wc.DownloadFile(Public_stringData.con_WebsiteUrl, Application.StartupPath & Public_stringData.con_intialProxypath & Public_stringData.con_intialproxySettingFilename)
                    wc = Nothing
                Catch ex As Exception
                End Try


                DeleteFile()
                If (Checkingfile(Application.StartupPath & Public_stringData.con_intialProxypath & Public_stringData.con_intialproxySettingFilename)) Then
                    ' The file size goes through ToSafeInt, so the check passes only for a
                    ' positive parsed value.
                    If (ToSafeInt(getFilesize(Application.StartupPath & Public_stringData.con_intialProxypath & Public_stringData.con_intialproxySettingFilename)) > 0) Then
                        IsInternetAvailable1 = True
                    Else : Return False
                    End If
                Else : Return False
                End If
            Catch ex As Exception
                IsInternetAvailable1 = False
            End Try
        End If

    End Function
    ''' <summary>
    ''' Sends one ICMP echo to google.com and blocks until a reply arrives or the default timeout
    ''' passes; any non-Success status, DNS failure or ping exception yields False.
    ''' </summary>
    Public Function PingServerSystem() As Boolean
        Dim pingSender = New Ping()
        Try
            Dim status = pingSender.Send("google.com").Status
            Select Case status
                Case IPStatus.Success
                    Return True
                Case Else
                    Return False
            End Select
        Catch ex As System.Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills the ByRef proxy outputs and reports whether a usable source was found. The per-record
    ''' init proxy file takes priority over the token file; if neither exists, all outputs are
    ''' cleared and False is returned.
    ''' </summary>
    Public Function getproxySetting(ByVal path As String, ByRef name As String, ByRef port As Integer, ByRef uname As String, ByRef pwd As String) As Boolean
        Dim sRet As Boolean = False
        Dim tokenFileName As String = path & Public_stringData.Server_TokenfileName
        Dim intitproxyFileName As String = path & Public_stringData.Server_intitproxyFileName
        Try
            If Checkingfile(intitproxyFileName) Then
                Dim xmlDoc As New XmlDocument
                LoadXML(xmlDoc, intitproxyFileName)

                ' Each record is tried in turn; because each field is read separately, one bad
                ' element leaves only that field at its default.
                For Each xNode As XmlNode In FindNodes(xmlDoc, Public_stringData.Server_SET_RECORD)
                    Try
                        name = (ToSafeString((GetNodeText(xNode, Public_stringData.Server_XNODE_lanName))))
                    Catch ex As Exception
                        name = ""
                    End Try
                    Try
                        port = ToSafeInt(ToSafeString((GetNodeText(xNode, Public_stringData.Server_XNODE_lanPort))))
                    Catch ex As Exception
                        port = 0
                    End Try
                    Try
                        uname = (ToSafeString((GetNodeText(xNode, Public_stringData.Server_XNODE_lanUname))))
                    Catch ex As Exception
                        uname = ""
                    End Try
                    Try
                        pwd = (ToSafeString((GetNodeText(xNode, Public_stringData.Server_XNODE_lanPwd))))
                    Catch ex As Exception
                        pwd = ""
                    End Try
                    If (Not (System.IO.Directory.Exists(Application.StartupPath & Public_stringData.con_intialProxypath))) Then
                        Directory.CreateDirectory(Application.StartupPath & Public_stringData.con_intialProxypath)
                    End If
                    If (Checkingfile(Application.StartupPath & Public_stringData.con_intialProxypath & Public_stringData.con_intialproxySettingFilename)) Then
                        Try
                            My.Computer.FileSystem.DeleteFile(Application.StartupPath & Public_stringData.con_intialProxypath & Public_stringData.con_intialproxySettingFilename)
                        Catch ex As Exception
                        End Try
                    End If
                    ' The download is attempted only with a nonempty name and a positive port,
                    ' through a proxy carrying the record's credentials.
                    Try
                        If (Not String.IsNullOrEmpty(TrimAll(name)) And port > 0) Then
                            Dim wc As WebClient = New WebClient()
                            Dim pr As New WebProxy(Convertstringtouri("http://" & name & ":" & port))
                            Dim nc As New NetworkCredential(uname, pwd)
                            pr.Credentials = nc
                            wc.Proxy = pr
                            Try
                                wc.DownloadFile(Public_stringData.con_WebsiteUrl, Application.StartupPath & Public_stringData.con_intialProxypath & Public_stringData.con_intialproxySettingFilename)
                                wc = Nothing
                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex As System.Exception
                    End Try
                    ' The first record for which this file exists ends the search with True;
                    ' otherwise the outputs are cleared before the next record, so after a fully
                    ' failed loop all four are empty or zero and the result is False.
                    If Checkingfile(Application.StartupPath & Public_stringData.con_intialProxypath & Public_stringData.con_proxyFilename) Then
                        sRet = True
                        Return sRet
                    Else
                        name = ""
                        port = 0
                        uname = ""
                        pwd = ""
                    End If
                Next xNode
            ElseIf Checkingfile(tokenFileName) Then
                Dim xmlDoc As XmlDocument = New XmlDocument
                LoadXML(xmlDoc, tokenFileName)
                Try
                    name = (ToSafeString((GetNodeText(xmlDoc, Public_stringData.XNODE_proxyname))))
                Catch ex As Exception
                    name = ""
                End Try
                Try
                    port = ToSafeInt(ToSafeString((GetNodeText(xmlDoc, Public_stringData.XNODE_proxyPort))))
                Catch ex As Exception
                    port = 0
                End Try
                Try
                    uname = (ToSafeString((GetNodeText(xmlDoc, Public_stringData.XNODE_proxyusername))))
                Catch ex As Exception
                    uname = ""
                End Try
                Try
                    pwd = (ToSafeString((GetNodeText(xmlDoc, Public_stringData.XNODE_proxyPwd))))
                Catch ex As Exception
                    pwd = ""
                End Try
                ' True is returned here even when every field came back empty or zero, which is
                ' why callers still check name and port before building a proxy.
                sRet = True
            Else
                name = ""
                port = 0
                uname = ""
                pwd = ""

            End If
        Catch ex As Exception
        End Try
        ' An exception outside the inner handlers returns the value reached so far, normally
        ' False, with the outputs possibly partly filled.
        Return sRet
    End Function

    ''' <summary>
    ''' Creates a desktop shortcut to EBook.exe in the startup folder when the shortcut file is not
    ''' already present on the desktop path from GetCommonPath; all errors are swallowed.
    ''' </summary>
    Public Sub CreateShortCutebook()
        Try
            Dim wsh As String = GetCommonPath(Environment.SpecialFolder.DesktopDirectory)
            If Not (Checkingfile(wsh & Public_stringData.EBOOK_Filename & Public_stringData.EBOOKShortcut_FILETYPE)) Then
                ' A file with the bare name and no shortcut extension is removed before the
                ' shortcut is made.
                If (Checkingfile(wsh & Public_stringData.EBOOK_Filename)) Then
                    Try
                        My.Computer.FileSystem.DeleteFile(wsh & Public_stringData.EBOOK_Filename)
                    Catch ex As Exception
                    End Try
                End If
                If (Checkingfile(wsh & Public_stringData.EBOOK_Filename)) Then
                    Try
                        My.Computer.FileSystem.DeleteFile(wsh & Public_stringData.EBOOK_Filename)
                    Catch ex As Exception
                    End Try
                End If
                If (Checkingfile(wsh & Public_stringData.EBOOK_Filename)) Then
                    Try
                        My.Computer.FileSystem.DeleteFile(wsh & Public_stringData.EBOOK_Filename)
                    Catch ex As Exception
                    End Try
                End If
                ' Late-bound COM objects are used, so member names on shell and MyShortcut are
                ' resolved only at run time.
                Dim shell, MyShortcut As Object, Filename As String

                Try
                    shell = CreateObject("Wscript.Shell")
                    ' The shortcut is written under the folder that WScript.Shell reports as
                    ' Desktop.
                    Filename = shell.SpecialFolders("Desktop")

                    MyShortcut = shell.CreateShortcut(Filename & Public_stringData.EBOOK_Filename & Public_stringData.EBOOKShortcut_FILETYPE)
                    MyShortcut.TargetPath = Application.StartupPath & "\EBook.exe"
                    MyShortcut.WorkingDirectory = Application.StartupPath
                    MyShortcut.IconLocation = (Application.StartupPath & "\EBook.ico")
                    ' Save writes the shortcut file; a COM error here is swallowed like every
                    ' other step.
                    MyShortcut.Save()
                Catch ex As Exception
                End Try
            End If
        Catch ex As System.Exception
        End Try
    End Sub
End Module
