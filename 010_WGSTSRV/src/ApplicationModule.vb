Imports System.IO
Imports System.IO.Path
Imports System.Drawing.Image
Imports System.Drawing.Imaging
Imports System.Data.Common
Imports System.Xml.XPath
Imports System.Xml
Imports System.Xml.XmlDocument
Imports System.Math
Imports System.Security.Cryptography
Imports System.Text
Imports System.Double
Imports System.Decimal
Imports System.Single
Imports System.DateTime
Imports system.Date
Imports Microsoft.VisualBasic
Imports GSTBLL
Imports System.ServiceModel
Imports Microsoft.Win32
Imports GSTEntity
Imports GSTUtility
Imports GSTDALC
Imports System.Management


''' <summary>
''' Startup helpers for the server application: they read small XML markers and version files under
''' the Config folder to set the edition and multi-user flags, check for other running copies, and
''' decrypt DES files. They also make sure the organisation databases exist, prepare working folders
''' and move updated files into place. They can silently install and configure a MySQL 5.5 server,
''' and they register per-user startup, a file association, a desktop shortcut and a setup version
''' in the registry. CheckDBUpdate and UpdateDBVersion work as a pair around the dbversion element
''' of Config\gstliveupdate.xml and the copy stored in Winzdbver.dll. MoveFiles and CreateConfigFile
''' write into Config (and MoveFiles also into Template and Setting) without creating those folders,
''' so the folders must already exist. Most registry and shortcut helpers swallow every exception,
''' so a failure leaves nothing written and raises no error to the caller.
''' </summary>
Module ApplicationModule


    ''' <summary>
    ''' IsCombo is reset first, so a missing file, a file without a UConfig element or malformed XML
    ''' all leave the edition as non-Combo. When more than one UConfig element exists, only the
    ''' first one's trimmed text counts.
    ''' </summary>
    Public Sub CheckApplicationType()
        IsCombo = False
        Dim sfiletype As String = ""
        Try
            If System.IO.File.Exists(Application.StartupPath + "\Config\WINaj96psz.dll") Then
                Dim xdoc As New XmlDocument
                xdoc.Load(Application.StartupPath + "\Config\WINaj96psz.dll")
                ' GetElementsByTagName(...)(0) yields Nothing when there is no UConfig element, so
                ' InnerText throws and the Catch below keeps IsCombo False.
                sfiletype = xdoc.GetElementsByTagName("UConfig")(0).InnerText.Trim

                ' The fixed marker is mapped to "Combo" so that either the marker or the literal
                ' word "Combo" in the file sets the flag; any other text leaves it False.
                If sfiletype = "ere089klsdf983kljl" Then
                    sfiletype = "Combo"
                End If
                If sfiletype = "Combo" Then
                    IsCombo = True
                End If
            End If

        Catch Ex As Exception
            IsCombo = False
        End Try

    End Sub
    ''' <summary>
    ''' Returns True only when Config\WINanh97gs.dll exists, loads as XML, and its first UConfig
    ''' element's trimmed text equals the fixed marker. A load or lookup error is logged with the
    ''' "CheckMultiUser : " prefix and gives False.
    ''' </summary>
    Public Function CheckMultiUser() As Boolean
        CheckMultiUser = False
        Dim strPath As String = Application.StartupPath()
        If Directory.Exists(strPath + Convert.ToString("\Config")) = True Then
            If File.Exists(strPath + Convert.ToString("\Config\WINanh97gs.dll")) = True Then
                Try
                    If File.Exists(strPath + Convert.ToString("\Config\WINanh97gs.dll")) Then
                        Dim xnod As New XmlDocument
                        xnod.Load(strPath + Convert.ToString("\Config\WINanh97gs.dll"))
                        ' The file is read as an XML document despite its extension; the value is
                        ' trimmed, so surrounding whitespace or line breaks in the file do not
                        ' matter.
                        Dim sfiletype As String = xnod.GetElementsByTagName("UConfig")(0).InnerText.Trim
                        If sfiletype = "mffhanjml4ans75rd234fkjsnadpj" Then
                            CheckMultiUser = True
                        End If
                    End If

                Catch ex As Exception
                    CheckMultiUser = False
                    WriteErrorLog("CheckMultiUser : " & ex.Message.ToString)
                End Try
            End If
        End If
    End Function
    ''' <summary>
    ''' Only the count returned by GetProgramProcesses matters: a length of 0 or 1 gives False,
    ''' while 2 or more gives True.
    ''' </summary>
    Public Function CheckInstance() As Boolean
        CheckInstance = False
        If GetProgramProcesses().Length > 1 Then
            CheckInstance = True
        End If
    End Function


    ''' <summary>
    ''' Key and IV are both the ASCII bytes of sKey, and DES accepts only an 8-byte key. A key of
    ''' any other length throws when assigned, so the error is logged and nothing is decrypted. On
    ''' any failure the function ends without a Return and the caller receives Nothing, not an empty
    ''' string.
    ''' </summary>
    Public Function DecryptFile(ByVal sInputFilename As String, ByVal sKey As String) As String
        Try
            'Create a file stream to read the encrypted file back.
            Dim Des As New System.Security.Cryptography.DESCryptoServiceProvider()
            'Create a DES decryptor from the DES instance.
            'Put the Key value in byte array.
            Des.Key = ASCIIEncoding.ASCII.GetBytes(sKey)
            'Put the initialization vector(IV - Same as Key).
            Des.IV = ASCIIEncoding.ASCII.GetBytes(sKey)
            ' FileMode.Open throws if the file is missing, which lands in the Catch and yields
            ' Nothing.
            Using fsread As New FileStream(sInputFilename, FileMode.Open, FileAccess.Read)

                Dim desdencrypt As ICryptoTransform = Des.CreateDecryptor()
                'Create crypto stream set to read and do a 
                'DES decryption transform on incoming bytes.
                Dim cryptostreamr As New CryptoStream(fsread, desdencrypt, CryptoStreamMode.Read)
                ' ReadToEnd pulls every byte through the DES transform and decodes the plaintext
                ' as text. A wrong key or damaged file usually fails on the final padding block,
                ' which throws and is logged below.
                Using fsDecrypted As New StreamReader(cryptostreamr)
                    Return fsDecrypted.ReadToEnd
                End Using
            End Using
        Catch Ex As Exception
            ' Only the message is logged; the exception is not rethrown, so callers must check the
            ' result for Nothing.
            WriteErrorLog("DecryptFile : " & Ex.Message.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Runs two check-then-create steps in order: first the organisation master for the database
    ''' name from Getdbname, then the second store. If either create call returns False, a message
    ''' is shown and End stops the whole process at once, so no later startup code and no
    ''' form-closing events run.
    ''' </summary>
    Public Sub CheckOrganisation()
        Dim ObjRemotDMO As New GetRemotClassObject
        If Not ObjRemotDMO.GSTApplicatationClass_CheckOrganisationMaster(ObjRemotDMO.GSTApplicatationClass_Getdbname) Then
            If Not ObjRemotDMO.GSTApplicatationClass_CreateOrganisationMaster() Then
                MessageBox.Show("Database is not created.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If
        End If

        If Not ObjRemotDMO.GSTApplicatationClass_Checkwgstorg() Then
            If Not ObjRemotDMO.GSTApplicatationClass_Createwgstorg() Then
                MessageBox.Show("Database is not created.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If
        End If

    End Sub

    ''' <summary>
    ''' Setting, Settings and UploadedDocs are created only when missing and keep their contents.
    ''' WGSTTemp, Temp and Temp1 are deleted recursively on every call and recreated empty.
    ''' </summary>
    Public Sub CreateFolderStructure()
        If Not Directory.Exists(Application.StartupPath + "\Setting") Then
            Directory.CreateDirectory(Application.StartupPath + "\Setting")
            File.SetAttributes(Application.StartupPath + "\Setting", FileAttributes.Normal)
        End If
        If Not Directory.Exists(Application.StartupPath + "\Settings") Then
            Directory.CreateDirectory(Application.StartupPath + "\Settings")
            File.SetAttributes(Application.StartupPath + "\Settings", FileAttributes.Normal)
        End If
        ' A failed delete, for example of a locked file, is swallowed; the folder then survives,
        ' possibly with part of its old contents.
        If Directory.Exists(Application.StartupPath + "\WGSTTemp") Then
            Try
                Directory.Delete(Application.StartupPath + "\WGSTTemp", True)
            Catch ex As Exception
            End Try
        End If
        ' The existence test is repeated because the delete above may have failed silently; the
        ' folder is recreated only if the delete actually removed it.
        If Not Directory.Exists(Application.StartupPath + "\WGSTTemp") Then
            Directory.CreateDirectory(Application.StartupPath + "\WGSTTemp")
            File.SetAttributes(Application.StartupPath + "\WGSTTemp", FileAttributes.Normal)
        End If

        If Directory.Exists(Application.StartupPath + "\Temp") Then
            Try
                Directory.Delete(Application.StartupPath + "\Temp", True)
            Catch ex As Exception
            End Try
        End If
        If Not Directory.Exists(Application.StartupPath + "\Temp") Then
            Directory.CreateDirectory(Application.StartupPath + "\Temp")
            File.SetAttributes(Application.StartupPath + "\Temp", FileAttributes.Normal)
        End If

        If Directory.Exists(Application.StartupPath + "\Temp1") Then
            Try
                Directory.Delete(Application.StartupPath + "\Temp1", True)
            Catch ex As Exception
            End Try
        End If
        If Not Directory.Exists(Application.StartupPath + "\Temp1") Then
            Directory.CreateDirectory(Application.StartupPath + "\Temp1")
            File.SetAttributes(Application.StartupPath + "\Temp1", FileAttributes.Normal)
        End If

        ' Uploaded documents are kept across runs, unlike the temp folders above.
        If Not Directory.Exists(Application.StartupPath + "\UploadedDocs") Then
            Directory.CreateDirectory(Application.StartupPath + "\UploadedDocs")
            File.SetAttributes(Application.StartupPath + "\UploadedDocs", FileAttributes.Normal)
        End If


    End Sub

    ''' <summary>
    ''' Promotes files left in the application root to their working places: XML settings go to
    ''' Config or Setting, Procedure.enc goes to Template, and executables with a "1" suffix replace
    ''' the copies without it. Each file is copied with overwrite and then deleted, so if a run
    ''' stops between the two, both copies remain, and the next run simply overwrites again. There
    ''' is no Try here, so the first error (a missing destination folder, or a target exe in use)
    ''' propagates and the remaining files are not moved.
    ''' </summary>
    Public Sub MoveFiles()
        Dim sFileNeWName As Object
        ' sFileNeWName is reused in turn for each file name that moves under the same name into a
        ' subfolder.
        sFileNeWName = "gstliveupdate.xml"
        If File.Exists(Application.StartupPath + "\" & sFileNeWName) Then
            File.Copy(Application.StartupPath + "\" & sFileNeWName, Application.StartupPath + "\Config\" & sFileNeWName, True)
            File.Delete(Application.StartupPath + "\" & sFileNeWName)
        End If
        sFileNeWName = "Procedure.enc"
        If File.Exists(Application.StartupPath + "\" & sFileNeWName) Then
            File.Copy(Application.StartupPath + "\" & sFileNeWName, Application.StartupPath + "\Template\" & sFileNeWName, True)
            File.Delete(Application.StartupPath + "\" & sFileNeWName)
        End If
        If File.Exists(Application.StartupPath + "\GSTEmailUtility1.exe") Then
            ' Overwriting GSTEmailUtility.exe fails while that program is running, which throws
            ' out of MoveFiles.
            File.Copy(Application.StartupPath + "\GSTEmailUtility1.exe", Application.StartupPath + "\GSTEmailUtility.exe", True)
            File.Delete(Application.StartupPath + "\GSTEmailUtility1.exe")
        End If
        If File.Exists(Application.StartupPath + "\WGSTLU1.exe") Then
            File.Copy(Application.StartupPath + "\WGSTLU1.exe", Application.StartupPath + "\WGSTLU.exe", True)
            File.Delete(Application.StartupPath + "\WGSTLU1.exe")
        End If

        ' Each stage of the APILU1.exe replacement is logged to "Error_Log", so the log shows how
        ' far it got if a copy or delete throws.
        WriteErrorLog("Checking APILU1.exe exists or not", "Error_Log")
        If File.Exists(Application.StartupPath + "\APILU1.exe") Then
            WriteErrorLog("APILU1.exe found", "Error_Log")
            File.Copy(Application.StartupPath + "\APILU1.exe", Application.StartupPath + "\APILU.exe", True)
            WriteErrorLog("Replacing APILU1.exe to APILU.exe", "Error_Log")
            WriteErrorLog("Deleting APILU1.exe", "Error_Log")
            File.Delete(Application.StartupPath + "\APILU1.exe")
            WriteErrorLog("Deleted APILU1.exe", "Error_Log")
        End If


        sFileNeWName = "APILiveUpdate.xml"
        If File.Exists(Application.StartupPath + "\" & sFileNeWName) Then
            File.Copy(Application.StartupPath + "\" & sFileNeWName, Application.StartupPath + "\Config\" & sFileNeWName, True)
            File.Delete(Application.StartupPath + "\" & sFileNeWName)
        End If

        sFileNeWName = "APIUpdateLink.xml"
        If File.Exists(Application.StartupPath + "\" & sFileNeWName) Then
            ' The last three files go to Setting, not Config; Setting is the folder created by
            ' CreateFolderStructure.
            File.Copy(Application.StartupPath + "\" & sFileNeWName, Application.StartupPath + "\Setting\" & sFileNeWName, True)
            File.Delete(Application.StartupPath + "\" & sFileNeWName)
        End If

        sFileNeWName = "segment.xml"
        If File.Exists(Application.StartupPath + "\" & sFileNeWName) Then
            File.Copy(Application.StartupPath + "\" & sFileNeWName, Application.StartupPath + "\Setting\" & sFileNeWName, True)
            File.Delete(Application.StartupPath + "\" & sFileNeWName)
        End If

        sFileNeWName = "proxySetting.xml"
        If File.Exists(Application.StartupPath + "\" & sFileNeWName) Then
            File.Copy(Application.StartupPath + "\" & sFileNeWName, Application.StartupPath + "\Setting\" & sFileNeWName, True)
            File.Delete(Application.StartupPath + "\" & sFileNeWName)
        End If


    End Sub

    ''' <summary>
    ''' Writes three default XML files into Config, each only when it is absent, so values already
    ''' written by an update are never overwritten. There is no Try: if the Config folder is
    ''' missing, the StreamWriter constructor throws and any later files are not written.
    ''' </summary>
    Public Sub CreateConfigFile()
        Dim stringBuild As StringBuilder
        ' Default APILiveUpdate.xml sets every component and database version to 1.1.
        If Not File.Exists(Application.StartupPath & "\Config\APILiveUpdate.xml") Then
            stringBuild = New StringBuilder
            stringBuild.Append("<Setting>" & vbCrLf)
            stringBuild.Append("<APIDash>" & vbCrLf)
            stringBuild.Append("<Ver>1.1</Ver>" & vbCrLf)
            stringBuild.Append("<Main>" & vbCrLf)
            stringBuild.Append("<LiveUpdate>1.1</LiveUpdate>" & vbCrLf)
            stringBuild.Append("<API>1.1</API>" & vbCrLf)
            stringBuild.Append("<DashBoard>1.1</DashBoard>" & vbCrLf)
            stringBuild.Append("<Service>1.1</Service>" & vbCrLf)
            stringBuild.Append("<WinService>1.1</WinService>" & vbCrLf)
            stringBuild.Append("</Main>" & vbCrLf)
            stringBuild.Append("<DBUpdate>" & vbCrLf)
            stringBuild.Append("<APIDB>1.1</APIDB>" & vbCrLf)
            stringBuild.Append("<DashBoardDB>1.1</DashBoardDB>" & vbCrLf)
            stringBuild.Append("<WinServiceDB>1.1</WinServiceDB>" & vbCrLf)
            stringBuild.Append("</DBUpdate>" & vbCrLf)
            stringBuild.Append("</APIDash>" & vbCrLf)
            stringBuild.Append("</Setting>" & vbCrLf)

            ' The StreamWriter creates the file, and the content is written in one piece from the
            ' built string.
            Dim OutFile As New StreamWriter(Application.StartupPath & "\Config\APILiveUpdate.xml")
            OutFile.Write(stringBuild.ToString)
            OutFile.Close()
            OutFile.Dispose()
        End If

        ' The default server port written to portset.xml is 8078.
        If Not File.Exists(Application.StartupPath & "\Config\portset.xml") Then
            stringBuild = New StringBuilder
            stringBuild.Append("<port>" & vbCrLf)
            stringBuild.Append("<serverport>8078</serverport>" & vbCrLf)
            stringBuild.Append("</port>" & vbCrLf)
            Dim OutFile As New StreamWriter(Application.StartupPath & "\Config\portset.xml")
            OutFile.Write(stringBuild.ToString)
            OutFile.Close()
            OutFile.Dispose()
        End If

        ' The dbversion 1.0 written here is the value that CheckDBUpdate and UpdateDBVersion later
        ' read from this file.
        If Not File.Exists(Application.StartupPath & "\Config\gstliveupdate.xml") Then
            stringBuild = New StringBuilder
            stringBuild.Append("<Setting>" & vbCrLf)
            stringBuild.Append("<appversion>" & vbCrLf)
            stringBuild.Append("<maxrevisionno>1</maxrevisionno>" & vbCrLf)
            stringBuild.Append("<minrevisionno>0</minrevisionno>" & vbCrLf)
            stringBuild.Append("</appversion>" & vbCrLf)

            stringBuild.Append("<assemblyversion>" & vbCrLf)
            stringBuild.Append("<client>1.0</client>" & vbCrLf)
            stringBuild.Append("<server>1.0</server>" & vbCrLf)
            stringBuild.Append("<dalc>1.0</dalc>" & vbCrLf)
            stringBuild.Append("<entity>1.0</entity>" & vbCrLf)
            stringBuild.Append("<bll>1.0</bll>" & vbCrLf)
            stringBuild.Append("<templets>1.0</templets>" & vbCrLf)
            stringBuild.Append("<webcontrolcs>1.0</webcontrolcs>" & vbCrLf)
            stringBuild.Append("<webcontrol>1.0</webcontrol>" & vbCrLf)
            stringBuild.Append("<otherutil>1.0</otherutil>" & vbCrLf)
            stringBuild.Append("<GSTliveupdate>1.0</GSTliveupdate>" & vbCrLf)
            stringBuild.Append("</assemblyversion>" & vbCrLf)
            stringBuild.Append("<databaseversion>" & vbCrLf)
            stringBuild.Append("<dbversion>1.0</dbversion>" & vbCrLf)
            stringBuild.Append("</databaseversion>" & vbCrLf)
            stringBuild.Append("</Setting>" & vbCrLf)
            Dim OutFile As New StreamWriter(Application.StartupPath & "\Config\gstliveupdate.xml")
            OutFile.Write(stringBuild.ToString)
            OutFile.Close()
            OutFile.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' MysqlDrive is a drive letter without the colon, e.g. "C". That gives the target folder
    ''' "C:\Program Files\MySQL\MySQL Server 5.5". If "C:\Program Files (x86)" exists, mysql64.msi
    ''' is chosen; otherwise mysql.msi is used. The server always goes under "Program Files". The
    ''' result is True when that folder already exists, since nothing is done then; otherwise it is
    ''' the outcome of the install chain below.
    ''' </summary>
    Public Function InstallMySql(ByVal MysqlDrive As String) As Boolean
        InstallMySql = True
        Dim strMysql32Path As String
        Dim MysqlDir As String = MysqlDrive
        Dim strOrigininalArgument As String
        Dim strBaseArgument As String
        Dim strSetupPath As String
        Dim strPath32 As String
        Dim strPath64 As String
        Dim strMysqlDataDir As String
        Dim strarg As String
        Dim CopyFromDir As String

        strOrigininalArgument = MysqlDir
        strBaseArgument = strOrigininalArgument
        strarg = ""
        CopyFromDir = ""

        If strBaseArgument.Trim.Length = 0 Then strBaseArgument = MysqlDir
        strMysql32Path = strBaseArgument

        strMysql32Path = strMysql32Path & ":\Program Files\MySQL\MySQL Server 5.5"
        ' Whether "Program Files (x86)" exists on the drive decides CopyFromDir, which then
        ' selects the 64-bit installer further down.
        If Directory.Exists(strBaseArgument & ":\Program Files (x86)") Then
            strBaseArgument = strBaseArgument & ":\Program Files (x86)"
        Else
            strBaseArgument = strBaseArgument & ":\Program Files"
        End If
        CopyFromDir = strBaseArgument

        ' Left(...,1) takes the drive letter back out of strBaseArgument. A failure to pre-create
        ' the MySQL parent folder is ignored and the install continues.
        If Not Directory.Exists(Left(strBaseArgument, 1) & ":\Program Files\MySQL") Then
            Try
                Directory.CreateDirectory(Left(strBaseArgument, 1) & ":\Program Files\MySQL")
            Catch Ex As Exception

            End Try

        End If

        ' The install chain runs only when the 5.5 server folder does not exist; an existing
        ' folder leaves the initial True untouched.
        If Not Directory.Exists(strMysql32Path) Then
            WriteErrorLog("Installed MySql in case of Single User and bit=")
            Dim blnContinue As Boolean = True
            Dim setupFile As String = Nothing
            strSetupPath = strMysql32Path & "\data"
            ' strPath32 ends with a backslash, so the "bin\..." and "my.ini" names below are
            ' appended to it directly.
            strPath32 = strMysql32Path & "\"
            strMysqlDataDir = strMysql32Path
            ' strarg is the SQL statement passed to mysql.exe with -e in the last step; it grants
            ' the root account all privileges from any host.
            strarg = "GRANT ALL PRIVILEGES ON *.* TO 'root'@'%' IDENTIFIED BY 'MYSQL_ROOT_PASSWORD' WITH GRANT OPTION;"
            If CopyFromDir = MysqlDrive & ":\Program Files (x86)" Then
                setupFile = Application.StartupPath & "\Tools\mysql64.msi"
            Else
                setupFile = Application.StartupPath & "\Tools\mysql.msi"
            End If

            Dim objProcess As New Process
            Try
                Call WriteErrorLog("Install MySQL msi File")
                Call WriteErrorLog("/i """ & setupFile & """ /qn INSTALLDIR=""" & strPath32 & """ /L """ & Application.StartupPath & "\MSI-MySQL-Log.txt""")
                objProcess.StartInfo.FileName = "msiexec"
                ' Doubled quotes put literal quotes around each path so spaces survive: /i
                ' installs the package, /qn runs it without UI, INSTALLDIR sets the target and /L
                ' writes the log to MSI-MySQL-Log.txt in the application folder.
                objProcess.StartInfo.Arguments = "/i """ & setupFile & """ /qn INSTALLDIR=""" & strPath32 & """ /L """ & Application.StartupPath & "\MSI-MySQL-Log.txt"""
                objProcess.Start()
                objProcess.WaitForExit()
                ' Windows Installer exit codes 3010 and 1641 report success with a reboot needed
                ' or started, so only codes other than 0, 3010 and 1641 stop the chain.
                If objProcess.ExitCode <> 0 AndAlso objProcess.ExitCode <> 3010 AndAlso objProcess.ExitCode <> 1641 Then
                    blnContinue = False
                    Call WriteErrorLog("Install MySQL msi File exit code : " & objProcess.ExitCode.ToString)
                End If
                Call WriteErrorLog("Install MySQL msi File Completed")
            Catch ex As Exception
                blnContinue = False
                Call WriteErrorLog("Problem Install MySQL msi File Completed")
            End Try

            ' Each later step runs only while blnContinue is still True, so the first failed step
            ' skips all the rest and the function returns False.
            Try
                If blnContinue = True Then
                    Call WriteErrorLog("Move My ini file to " & strPath32)
                    If File.Exists(Application.StartupPath & "\Tools\my.ini") Then
                        Try
                            ' File.Copy is called without overwrite, so an existing my.ini in the
                            ' install folder throws; that is logged and stops the chain.
                            File.Copy(Application.StartupPath & "\Tools\my.ini", strPath32 & "\my.ini")
                        Catch ex As Exception
                            WriteErrorLog("Error : " + ex.ToString)
                            blnContinue = False
                        End Try
                    Else
                        Call WriteErrorLog("My ini file not found in find target")
                        blnContinue = False
                    End If
                End If
            Catch ex As Exception
                Call WriteErrorLog("Error :" + ex.ToString)
                blnContinue = False
            End Try

            Try
                If blnContinue = True Then
                    Call WriteErrorLog("Install MySQL Instance File")
                    objProcess = New Process
                    objProcess.StartInfo.FileName = strPath32 & "bin\mysqlinstanceconfig.exe"
                    ' Configures the server instance from the copied my.ini, logging to
                    ' mysql_install_log.txt in the application folder and registering it as the
                    ' WEBTELGST service on port 3312.
                    objProcess.StartInfo.Arguments = "-i -q ""-l" & Application.StartupPath & "\mysql_install_log.txt"" ""-nMySQL Server 5.5"" ""-p" & strMysqlDataDir & """ -v5.5.56 ""-c" & strPath32 & "my.ini""" & " ServerType=DEVELOPMENT DatabaseType=INNODB  ConnectionUsage=DSS Port=3312 ServiceName=WEBTELGST RootPassword=MYSQL_ROOT_PASSWORD"
                    objProcess.Start()
                    objProcess.WaitForExit()
                    ' Unlike the msiexec step, only exit code 0 counts as success here.
                    If objProcess.ExitCode <> 0 Then
                        blnContinue = False
                        Call WriteErrorLog("Install MySQL Instance File exit code : " & objProcess.ExitCode.ToString)
                    End If
                    Call WriteErrorLog("Install MySQL Instance File Completed")
                End If
            Catch ex As Exception
                blnContinue = False
                Call WriteErrorLog("Problem Install MySQL Instance File")
            End Try

            ' The exit code of mysql.exe is not checked; only an exception while starting it sets
            ' the result to False, so a failed GRANT still returns True.
            Try
                If blnContinue = True Then
                    Call WriteErrorLog("Set Password and Services to MySQL")
                    objProcess = New Process
                    objProcess.StartInfo.FileName = strPath32 & "bin\mysql.exe"
                    objProcess.StartInfo.Arguments = "-uroot -pMYSQL_ROOT_PASSWORD -e """ & strarg & """"
                    objProcess.Start()
                    objProcess.WaitForExit()
                    Call WriteErrorLog("Set Password and Services to MySQL Completed")
                End If
                ' This line is logged even when an earlier step failed, so its presence in the log
                ' does not prove that the install succeeded.
                WriteErrorLog("Installation of MySql Completed in case of Single User")
            Catch ex As Exception
                blnContinue = False
                Call WriteErrorLog("Problem in Set Password and Services to MySQL")
            End Try
            ' The result is assigned only inside this If; when the server folder already existed,
            ' the function returns the True set at its start.
            InstallMySql = blnContinue
        End If

    End Function
    ''' <summary>
    ''' Returns True when the database needs an update: Winzdbver.dll is missing, either file cannot
    ''' be read or parsed, or the stored version is lower than dbversion in
    ''' Config\gstliveupdate.xml. For example, config 1.2 with stored 1.1 gives True, while equal
    ''' values give False. Any exception also gives True.
    ''' </summary>
    Public Function CheckDBUpdate() As Boolean
        Dim databaseversion As Double = 0
        Dim filepath As String = Application.StartupPath + "\Config\gstliveupdate.xml"
        Dim dbfilepath As String = Application.StartupPath + "\Winzdbver.dll"
        Dim xmldoc As New XmlDocument
        Dim UpdateDB As Boolean = False
        Try
            If System.IO.File.Exists(Application.StartupPath + "\Winzdbver.dll") Then
                xmldoc.Load(filepath)
                databaseversion = Double.Parse(xmldoc.GetElementsByTagName("dbversion")(0).InnerText)
                xmldoc.Load(dbfilepath)
                ' Only a strictly lower stored version triggers an update; a stored version above
                ' the config value returns False.
                If Double.Parse(xmldoc.GetElementsByTagName("dbversion")(0).InnerText) < databaseversion Then
                    UpdateDB = True
                End If
            Else
                UpdateDB = True
            End If

        Catch ex As Exception
            UpdateDB = True
        End Try
        Return UpdateDB
    End Function

    ''' <summary>
    ''' Copies the dbversion text unchanged from Config\gstliveupdate.xml into Winzdbver.dll, so the
    ''' next CheckDBUpdate sees equal values. For example, config 1.3 produces a file containing
    ''' "&lt;dbversion&gt;1.3&lt;/dbversion&gt;". The return value is True on error and False on
    ''' success.
    ''' </summary>
    Public Function UpdateDBVersion() As Boolean
        Dim databaseversion As String = 0
        Dim filepath As String = Application.StartupPath + "\Config\gstliveupdate.xml"
        Dim dbfilepath As String = Application.StartupPath + "\Winzdbver.dll"
        Dim xmldoc As New XmlDocument
        Dim chkerror As Boolean = False
        Try
            xmldoc.Load(filepath)
            databaseversion = xmldoc.GetElementsByTagName("dbversion")(0).InnerText
            If System.IO.File.Exists(dbfilepath) Then
                ' The old file is deleted before writing. If the write then fails, no version file
                ' is left, and CheckDBUpdate will report that an update is needed.
                System.IO.File.Delete(dbfilepath)
            End If
            System.IO.File.WriteAllText(dbfilepath, "<dbversion>" & databaseversion & "</dbversion>")
        Catch ex As Exception
            chkerror = True
            WriteErrorLog("UpdateDBVersion " + ex.Message.ToLower())
        End Try
        Return chkerror
    End Function

    ''' <summary>
    ''' Records the application path and "MultiUser" under HKCU\WGSTServer, then adds WGSTSRV.exe to
    ''' the current user's Run key so it starts at logon. Everything is per-user, and all errors are
    ''' swallowed. If the first block throws, the Run entry is never written.
    ''' </summary>
    Public Sub AddInSystemStartup()
        Try
            ' CreateSubKey opens the key when it already exists, so repeated calls just overwrite
            ' both values.
            Dim MyRegistry As RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("WGSTServer")
            MyRegistry.SetValue("ApplicationPath", System.IO.Path.GetFullPath(Application.StartupPath))
            MyRegistry.SetValue("USERtype", "MultiUser")
            MyRegistry.Close()

            Dim regKey As Microsoft.Win32.RegistryKey
            ' OpenSubKey returns Nothing if the Run key is missing; SetValue then throws and the
            ' Catch hides it.
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            Dim pth As String = System.IO.Path.GetFullPath(Application.StartupPath + "\WGSTSRV.exe")
            regKey.SetValue("WGSTServer", pth)
            regKey.Close()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Acts only when "WEB GST Server.lnk" is not on the desktop. It first removes shortcuts with
    ''' older names, then creates that shortcut. If the WScript.Shell object cannot be created, it
    ''' exits before deleting anything.
    ''' </summary>
    Public Sub DeleteShortCut()
        Try
            Dim fso As Scripting.FileSystemObject = New Scripting.FileSystemObject
            Dim objShell As Object
            Dim objLink As Object
            Dim strDesktop As String
            Dim strpathAllUsersSafe As String
            Dim strDesktop1 As String
            Dim Myshortcutpath As String
            strDesktop = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            Try
                objShell = CreateObject("WScript.Shell")
            Catch ex As Exception
                Exit Sub
            End Try

            ' FileSystemObject.DeleteFile throws when the file does not exist, so each delete has
            ' its own Try and a missing old shortcut does not stop the others.
            If File.Exists(strDesktop + "\WEB GST Server.lnk") = False Then
                Try
                    fso.DeleteFile(strDesktop + "\Shortcut to WGSTSRV.lnk", True)
                Catch ex As Exception

                End Try
                Try
                    fso.DeleteFile(strDesktop + "\Shortcut to WGSTSRV.exe.lnk", True)
                Catch ex As Exception

                End Try
                Try
                    ' An existing WGSTSRV.lnk ends the routine early, so that shortcut is kept and
                    ' the new one is not created.
                    If File.Exists(strDesktop + "\WGSTSRV.lnk") Then
                        Exit Sub
                    End If
                    fso.DeleteFile(strDesktop + "\WGSTSRV.lnk.lnk", True)
                Catch ex As Exception
                    Try
                        ' Keeps the first 26 characters of the desktop path. For a desktop under
                        ' "C:\Documents and Settings\<user>\Desktop", that leaves exactly
                        ' "C:\Documents and Settings\", and the delete below targets the All Users
                        ' desktop.
                        strDesktop = Left(strDesktop, 26)
                        If File.Exists(strDesktop + "\WGSTSRV.lnk") Then
                            Exit Sub
                        End If
                        fso.DeleteFile(strDesktop + "All Users\Desktop\WGSTSRV.lnk", True)
                    Catch
                    End Try
                End Try

                Try
                    ' The shortcut targets WGSTSRV.exe with Server.ico, opens in a normal window
                    ' (WindowStyle 1) and starts in the application folder. Save writes the .lnk
                    ' file.
                    strDesktop1 = objShell.SpecialFolders("Desktop")
                    objLink = objShell.CreateShortcut(strDesktop1 + "\WEB GST Server.lnk")
                    objLink.TargetPath = Application.StartupPath + "\WGSTSRV.exe"
                    objLink.WindowStyle = 1
                    objLink.IconLocation = Application.StartupPath + "\Server.ico"
                    objLink.Description = ""
                    objLink.WorkingDirectory = Application.StartupPath
                    objLink.Save()
                Catch ex As Exception
                End Try
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Registers a file extension for the current user under HKCU\Software\Classes, so that opening
    ''' such a file starts webse.exe with the file's path. The extension defaults to ".webgst" and
    ''' can be replaced by the "Ext" appSettings value in webse.exe.config. It is trimmed and
    ''' lower-cased before use.
    ''' </summary>
    Public Sub Create_abc_FileAssociation()
        Try
            Dim Ext As String = ".webgst"

            If File.Exists(Application.StartupPath + "\webse.exe.config") Then
                Try
                    Dim docReport As New XmlDocument
                    docReport.Load(Application.StartupPath + "\webse.exe.config")

                    Dim element As XmlElement = Nothing
                    ' The first add element whose key matches "Ext" in any letter case wins. An
                    ' element without a key or value attribute throws, and the Catch restores
                    ' ".webgst".
                    For Each element In docReport.SelectNodes("configuration/appSettings/add")
                        If element.Attributes("key").Value.ToLower = "Ext".ToLower Then
                            Ext = element.Attributes("value").Value
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                    Ext = ".webgst"
                End Try
            End If


            Ext = Ext.Trim.ToLower

            Try
                ' The existing key tree is removed first, so stale verbs from an earlier
                ' registration do not survive; a missing key throws, and that is ignored.
                Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\\Classes\\" & Ext)
            Catch ex As Exception

            End Try

            Dim srckey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\\Classes\\" & Ext) 'Class name in windows start from Software\\Classes\\
            ' The extension key's default value is set to the extension itself, and the open
            ' command is stored under that same key.
            srckey.SetValue("", Ext, RegistryValueKind.String) 'Class name you given while defining class name  
            Dim srckey1 As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\\Classes\\" & Ext & "\\shell\\open\\command")
            ' Windows replaces %l with the opened file's long path; the quotes keep a path with
            ' spaces as one argument.
            srckey1.SetValue("", Application.StartupPath + "\webse.exe ""%l"" ", RegistryValueKind.String)  'this is the name of the process which it will you

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Replaces the GST key under HKLM\SOFTWARE with a fresh key holding SetupVersion "1.0".
    ''' Writing to HKLM needs administrator rights; without them CreateSubKey throws, the error is
    ''' swallowed, and nothing is written. Both steps have their own Try, so a failed delete, for
    ''' example when the key is absent, still lets the create run.
    ''' </summary>
    Public Sub Create_Setupversion()
        Try

            Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\\Brasatia\\GST")
        Catch ex As Exception

        End Try
        Try
            Dim srckey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\\Brasatia\\GST")
            srckey.SetValue("SetupVersion", "1.0", RegistryValueKind.String)

        Catch ex As Exception

        End Try
    End Sub
End Module
