Imports System.IO
Imports GSTDALC
Imports GSTUtility
Imports WebGSTUtil
Imports System.Drawing.Drawing2D
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp
Imports WGSTSRV.MelsaRex
Imports System.Xml
Imports System.ComponentModel
Imports System.Net
Imports System.Globalization

''' <summary>
''' Startup splash and tray host for the server process. The Load handler sets a dd/MM/yyyy culture
''' on the UI thread, swaps helper DLLs, ends the process when another copy is detected, and then
''' arms tmr_start, whose single tick runs the startup chain: registration, database choice and
''' checks, schema update, remoting registration and the Windows service, reporting progress through
''' Processinfo. CheckRegistration fills RegId and CDId and starts the ChkLastReg and
''' DownloadBlockCD threads, which call the web service in CHK_LastRegistration and, on a negative
''' answer, leave marker files, arm tmr_Exit and show a modal form; tmr_Exit's tick ends the
''' process. Afterwards tmr_Hide fades the form out, the tray menu takes over, and Timer1 and
''' backgroundWorker1 repeat the update and licence checks, with the worker's completion re-arming
''' Timer1 for thirty minutes.
''' </summary>
Public Class frm_Splash
    ''' <summary>
    ''' Set from ClsMain.Get_RegID by CheckRegistration and UpdateCDkey; sent to the web service and
    ''' shown on frm_Duplicate. ChkLastReg replaces Nothing with an empty string before using it.
    ''' </summary>
    Public RegId As String
    ''' <summary>
    ''' Set from ClsMain.Get_CDID. DoWork runs nothing when it is blank, and CheckBlocking rejects
    ''' it when it is shorter than six characters. UpdateCDkey and ChkLastReg rely on its part
    ''' before the first dash.
    ''' </summary>
    Public CDId As String
    ''' <summary>
    ''' Web service proxy. LoadCustomerID, both check threads and UpdateCDkey each assign a fresh
    ''' instance here, with its own auth header and proxy, right before they call it.
    ''' </summary>
    Private CHK_LastRegistration As MelsaRex.Service1
    Delegate Sub DoProcess()
    ''' <summary>
    ''' Handles for the two check threads. CheckRegistration replaces them on startup, and DoWork
    ''' replaces them again on each Timer1 cycle.
    ''' </summary>
    Private TH_CheckLastRegistration As Threading.Thread
    Private TH_Block As Threading.Thread
    ''' <summary>
    ''' Rounded outline from CreateRoundRectangle, kept after the form's Region is built from it.
    ''' </summary>
    Dim graphicsPath As GraphicsPath

    ''' <summary>
    ''' Database host chosen during startup, with "localhost" as the fallback. CheckMySQLDatabase
    ''' calls Trim on it, so it must be set before that call, and compares it with the machine name
    ''' and first IP to decide whether the database is local.
    ''' </summary>
    Public ServerName As String

    ''' <summary>
    ''' Listening port read by GetPort. The same value opens the remoting channel, appears in the
    ''' tray tooltip and is used by the Exit menu.
    ''' </summary>
    Dim Port As Integer
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below bind to it. The Load handler creates it,
    ''' but only Timer1_Tick starts it.
    ''' </summary>
    Public WithEvents backgroundWorker1 As BackgroundWorker

#Region "Circular form"

    ''' <summary>
    ''' Builds a closed path clockwise from the top-left corner: four quarter-circle arcs of
    ''' diameter d = 2r, joined by straight edges. With w=399, h=299 and r=20, d=40, the top edge
    ''' runs from x=20 to x=379 and the bottom-right arc sits in the square (359,259,40,40). The
    ''' side and bottom edges use w+1 and h+1. Because New passes Width-1 and Height-1, these edges
    ''' land on the form's full width and height.
    ''' </summary>
    Private Function CreateRoundRectangle(ByVal w As Integer, ByVal h As Integer, ByVal r As Integer) As GraphicsPath
        Dim d As Integer = (r << 1)
        Dim path As New GraphicsPath()
        path.StartFigure()
        path.AddArc(New Rectangle(0, 0, d, d), 180, 90)
        path.AddLine(r, 0, w - r, 0)
        path.AddArc(New Rectangle(w - d, 0, d, d), 270, 90)
        path.AddLine(w + 1, r, w + 1, h - r)
        path.AddArc(New Rectangle(w - d, h - d, d, d), 0, 90)
        path.AddLine(w - r, h + 1, r, h + 1)
        path.AddArc(New Rectangle(0, h - d, d, d), 90, 90)
        path.AddLine(0, h - r, 0, r)
        path.CloseFigure()
        Return path

    End Function


#End Region
    ''' <summary>
    ''' InitializeComponent must run first so that Width and Height hold the designer size before
    ''' the 20-pixel-radius region clips the window. Refresh and DoEvents paint the rounded form
    ''' before Load starts its slower work.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
        graphicsPath = Me.CreateRoundRectangle(Me.Width - 1, Me.Height - 1, 20)
        Me.Region = New Region(graphicsPath)
        Me.Refresh()
        Application.DoEvents()
    End Sub

    Private Sub frm_Splash_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub
    ''' <summary>
    ''' For each of ExtExpress.dll and Express.dll, copies the file from the "latest" subfolder over
    ''' the installed one when their last-write days differ, whether the staged copy is newer or
    ''' older. If the installed DLL is missing, File.GetLastWriteTime returns its fixed placeholder
    ''' date, so the days differ and the copy runs. Every error is swallowed, and a failed copy
    ''' simply leaves the old DLL in place.
    ''' </summary>
    Private Sub CheckDLLExpress()
        Try
            If System.IO.Directory.Exists(Application.StartupPath & "\latest") = False Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\latest")
            End If
        Catch ex As Exception
        End Try
        If IO.File.Exists(Application.StartupPath & "\latest\ExtExpress.dll") Then
            Try
                If GetDateToNumber(File.GetLastWriteTime(Application.StartupPath & "\latest\ExtExpress.dll").Date) <> GetDateToNumber(File.GetLastWriteTime(Application.StartupPath & "\ExtExpress.dll").Date) Then
                    Try
                        System.IO.File.Copy(Application.StartupPath & "\latest\ExtExpress.dll", Application.StartupPath & "\ExtExpress.dll", True)
                    Catch ex As Exception
                    End Try

                End If
            Catch ex As Exception
            End Try
        End If

        If IO.File.Exists(Application.StartupPath & "\latest\Express.dll") Then
            Try
                If GetDateToNumber(File.GetLastWriteTime(Application.StartupPath & "\latest\Express.dll").Date) <> GetDateToNumber(File.GetLastWriteTime(Application.StartupPath & "\Express.dll").Date) Then
                    Try
                        System.IO.File.Copy(Application.StartupPath & "\latest\Express.dll", Application.StartupPath & "\Express.dll", True)
                    Catch ex As Exception
                    End Try

                End If
            Catch ex As Exception
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Packs a date into a yyyyMMdd number so two days can be compared as integers. Month 7 and day
    ''' 4 are padded to "07" and "04", so year 2019 gives 20190704. The time of day never affects
    ''' the result.
    ''' </summary>
    Function GetDateToNumber(ByVal Date_To_Number As Date) As Long
        Dim I_Date As String

        I_Date = CStr(Year(Date_To_Number))
        If Val(DateAndTime.Month(Date_To_Number)) < 10 Then
            I_Date = I_Date & "0" & CStr(DateAndTime.Month(Date_To_Number))
        Else
            I_Date = I_Date & CStr(DateAndTime.Month(Date_To_Number))
        End If

        If Date_To_Number.Day < 10 Then
            I_Date = I_Date & "0" & CStr(Date_To_Number.Day)
        Else
            I_Date = I_Date & CStr(Date_To_Number.Day)
        End If
        ' Val parses the digit string, and CLng turns it into the Long result.
        GetDateToNumber = CLng(Val(I_Date))
    End Function

    Private Sub frm_Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These two values form the "Version 6.2" label and the tray tooltip.
        Glb_Pub_RevNo = 6
        Glb_Pub_TokenNo = 2
        ' A fresh DateTimeFormatInfo replaces the hi-IN date settings with a dd/MM/yyyy short date
        ' pattern. Only the current (UI) thread gets this culture.
        Dim customCulture As CultureInfo = New CultureInfo("hi-IN")
        Dim dtfi As DateTimeFormatInfo = New DateTimeFormatInfo()

        dtfi.ShortDatePattern = "dd/MM/yyyy"
        customCulture.DateTimeFormat = dtfi
        System.Threading.Thread.CurrentThread.CurrentCulture = customCulture
        ' When a "1" copy of VBHDisk.dll or HDisk.dll exists, the plain-named file is deleted.
        ' Failures are logged, and startup continues.
        If System.IO.File.Exists(Application.StartupPath & "\VBHDisk1.dll") = True Then
            If System.IO.File.Exists(Application.StartupPath & "\VBHDisk.dll") Then
                Try
                    System.IO.File.Delete(Application.StartupPath & "\VBHDisk.dll")
                Catch ex As Exception
                    WriteErrorLog("Deleting VBHDisk.dll : " & ex.Message.ToString)

                End Try
            End If
        End If
        If System.IO.File.Exists(Application.StartupPath & "\HDisk1.dll") = True Then
            If System.IO.File.Exists(Application.StartupPath & "\HDisk.dll") Then
                Try
                    System.IO.File.Delete(Application.StartupPath & "\HDisk.dll")
                Catch ex As Exception
                    WriteErrorLog("Delete HDisk.dll : " & ex.Message.ToString)

                End Try
            End If
        End If
        ' When ExpressDisk.dll is present, VBHDisk.dll is moved aside by copying it to
        ' VBHDisk1.dll and deleting the original. On the next start, the block above then deletes
        ' any VBHDisk.dll that reappears.
        If System.IO.File.Exists(Application.StartupPath & "\ExpressDisk.dll") = True Then
            If System.IO.File.Exists(Application.StartupPath & "\VBHDisk.dll") Then
                Try
                    System.IO.File.Copy(Application.StartupPath & "\VBHDisk.dll", Application.StartupPath & "\VBHDisk1.dll", True)
                    System.IO.File.Delete(Application.StartupPath & "\VBHDisk.dll")
                Catch ex As Exception
                    WriteErrorLog("Deleting VBHDisk.dll : " & ex.Message.ToString)
                End Try
            End If
        End If
        ' When CheckMultiUser returns False, WGST.exe is started if it exists. The End statement
        ' then stops this process whether or not the launch happened.
        If CheckMultiUser() = False Then
            Try
                If File.Exists(Application.StartupPath & "\WGST.exe") = True Then
                    Dim scrNew As New Process
                    scrNew.StartInfo.FileName = Application.StartupPath & "\WGST.exe"
                    scrNew.Start()
                End If
                End
            Catch
            End Try
        End If

        CheckApplicationType()

        lbl_info.Text = "Version " & Glb_Pub_RevNo.ToString("#0") & "." & Glb_Pub_TokenNo.ToString("#0")
        Application.DoEvents()
        Threading.Thread.Sleep(100)
        ' When CheckInstance returns True, the process ends here, before tmr_start is armed, so
        ' none of the startup chain runs for this copy.
        If CheckInstance() = True Then
            Me.Close()
            End
        End If
        ' The startup chain is deferred to tmr_start so Load can return and the splash can paint
        ' before the long work begins.
        tmr_start.Enabled = True
        backgroundWorker1 = New BackgroundWorker()
        backgroundWorker1.WorkerSupportsCancellation = True
    End Sub

    ''' <summary>
    ''' Runs on a worker thread. The premium range test uses Val, which reads only the leading
    ''' number, so "2345-AB" compares as 2345. Inside that range it downloads the live-update XML
    ''' and launches APILU.exe only when compareXMLAPIFiles finds a newer version. For any non-blank
    ''' CDId, it restarts both licence-check threads. An exception outside the Try blocks (for
    ''' example, CDId still Nothing) is captured by the BackgroundWorker and reaches
    ''' RunWorkerCompleted.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles backgroundWorker1.DoWork
        WriteErrorLog("BKW Step 1 -> " & CDId, "Serverlog")
        If CDId.Trim.Length > 0 Then
            If Val(CDId) >= Val(glbPremiumMultiFkey2017) And Val(CDId) <= Val(glbPremiumMultiTkey2018) Then
                Try

                    WriteErrorLog("BKW Step 2 ->" & CDId, "Serverlog")
                    If Directory.Exists(Application.StartupPath & "\APItemp") = False Then
                        Directory.CreateDirectory(Application.StartupPath & "\APItemp")
                    End If

                    DownloadUpdatexml()

                    If compareXMLAPIFiles() = True Then
                        WriteErrorLog("XML Files Compared Successfully", "Serverlog")

                        WriteErrorLog("Checking Live Update .exe File", "Serverlog")

                        If System.IO.File.Exists(Application.StartupPath & "\APILU.exe") Then
                            WriteErrorLog("APILU.exe found", "Serverlog")
                            WriteErrorLog("Updating API from Live Server", "Serverlog")
                            System.Diagnostics.Process.Start(Application.StartupPath & "\APILU.exe")
                        End If

                    End If
                Catch ex As Exception
                    WriteErrorLog("BackgroundWorker1_DoWork catch1 " & ex.Message, "Serverlog")
                End Try
            End If
            Try

                TH_CheckLastRegistration = New Threading.Thread(AddressOf ChkLastReg)
                TH_CheckLastRegistration.Priority = Threading.ThreadPriority.Normal
                TH_CheckLastRegistration.Start()
                TH_Block = New Threading.Thread(AddressOf DownloadBlockCD)
                TH_Block.Priority = Threading.ThreadPriority.Normal
                TH_Block.Start()

            Catch ex As Exception
                WriteErrorLog("BackgroundWorker1_DoWork catch2 " & ex.Message, "Serverlog")
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Runs whether DoWork succeeded or failed, since e.Error is not examined. It re-arms Timer1
    ''' for 30 × 60 × 1000 = 1,800,000 ms, so the checks repeat every thirty minutes.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles backgroundWorker1.RunWorkerCompleted
        Timer1.Interval = 30 * 60 * 1000
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' The timer is disabled first so this chain runs once. The order matters: CheckRegistration
    ''' fills Glb_CDKey and CDId, which the edition test below needs. The database type must be set
    ''' before CheckOrganisation and the schema update, and the remoting channel opens only after
    ''' the database is ready.
    ''' </summary>
    Private Sub tmr_start_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_start.Tick
        tmr_start.Enabled = False

        Create_Setupversion()
        CreateFolderStructure()
        Create_abc_FileAssociation()
        Processinfo("Registration Info.", 10)
        CheckRegistration()
        WriteErrorLog(" Registration 2")
        DeleteShortCut()
        Processinfo("Create Folder Structure", 10)
        Try
            CreateConfigFile()
        Catch ex As Exception

        End Try
        Processinfo("Move files", 10)
        Try
            MoveFiles()
        Catch ex As Exception

        End Try
        ' Only keys inside the premium range may choose SQL Server or a remote MySQL host. All
        ' other keys are forced onto a local MySQL.
        If Glb_CDKey >= Val(glbPremiumMultiFkey2017) And Glb_CDKey <= Val(glbPremiumMultiTkey2018) Then
            ' Stays at the enum's zero value when the config file has neither "1" nor "2", or
            ' cannot be read. In that case no database check below runs unless that zero value is
            ' MySql or MsSql.
            Dim DType As DatabaseType = Nothing
            ' On first run there is no DatabaseConfig.xml, so the splash is hidden while the
            ' frm_DatabaseType dialog asks for the type and server. The splash is shown again
            ' afterwards.
            If Not File.Exists(Application.StartupPath & "\Config\DatabaseConfig.xml") Then
                Hide()
                If Me.Visible Then Hide()
                Application.DoEvents()
                Dim DBT As New WGST.frm_DatabaseType
                DBT.SendOption(0)
                DBT.ShowDialog()
                Dim GTC As GetRemotClassObject = New GetRemotClassObject()
                If DBT.rbn_Sql.Checked Then
                    GTC.ApplicationRegistration_DALC_SetDBType(DatabaseType.MsSql)
                    DType = DatabaseType.MsSql
                Else
                    GTC.ApplicationRegistration_DALC_SetDBType(DatabaseType.MySql)
                    DType = DatabaseType.MySql
                    Try
                        ' Only the MySql choice sets ServerName. The SQL Server path never reads
                        ' it.
                        ServerName = DBT.txt_serverIP.Text
                    Catch ex As Exception
                        ServerName = "localhost"
                    End Try
                End If
                DBT = Nothing
                GTC = Nothing
                Show()
                If Not Me.Visible Then Show()
                Application.DoEvents()
            Else
                ' In the stored config, DatabaseType "1" means SQL Server and "2" means MySQL,
                ' with the host under MYSQLString/SystemIp. A missing host node throws, and the
                ' catch falls back to "localhost". Any other load error is swallowed.
                Try
                    Dim Config As XmlDocument = New XmlDocument()
                    Config.Load(Application.StartupPath & "\Config\DatabaseConfig.xml")
                    Dim xmlrod As XmlNode = Config.SelectSingleNode("DatabaseConfig/DatabaseType")
                    If Not xmlrod Is Nothing Then
                        Dim GTC As GetRemotClassObject = New GetRemotClassObject()
                        If UtilityFunction.DBNullToStr(xmlrod.InnerText) = "1" Then
                            GTC.ApplicationRegistration_DALC_SetDBType(DatabaseType.MsSql)
                            DType = DatabaseType.MsSql
                        ElseIf UtilityFunction.DBNullToStr(xmlrod.InnerText) = "2" Then
                            GTC.ApplicationRegistration_DALC_SetDBType(DatabaseType.MySql)
                            DType = DatabaseType.MySql
                            Try
                                ServerName = Config.SelectSingleNode("DatabaseConfig/MYSQLString/SystemIp").InnerText
                            Catch ex As Exception
                                ServerName = "localhost"
                            End Try
                        End If
                        GTC = Nothing
                    End If
                Catch ex As Exception
                End Try
            End If
            Processinfo("Checking Database Configuration", 50)
            If DType = DatabaseType.MySql Then
                CheckMySQLDatabase()
            ElseIf DType = DatabaseType.MsSql Then
                ' A missing SQL Server database is fatal: a message box is shown, and End stops
                ' the process.
                If Not New GetRemotClassObject().GSTApplicatationClass_CheckMsQLData() Then
                    MessageBox.Show("MS Server Database is not exist.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End
                End If
            End If
        Else
            Call New GetRemotClassObject().ApplicationRegistration_DALC_SetDBType(DatabaseType.MySql)
            ' For non-premium keys, a default DatabaseConfig.xml is written through
            ' frm_DatabaseType.CreateDatabaseType when none exists.
            If Not File.Exists(Application.StartupPath & "\Config\DatabaseConfig.xml") Then
                Dim DBT As New WGST.frm_DatabaseType
                DBT.CreateDatabaseType()
            End If
            Processinfo("Checking Database Configuration", 50)
            ServerName = "localhost"
            CheckMySQLDatabase()
        End If
        Processinfo("Checking Organisation", 50)

        CheckOrganisation()

        Processinfo("Updating Database", 30)
        ' The database version is recorded only when UpdateDatabase reports success, so a failed
        ' update is retried on the next start.
        If CheckDBUpdate() Then
            Dim GSTApplication As New GSTBLL.GSTApplicatationClass
            If GSTApplication.UpdateDatabase() Then
                UpdateDBVersion()
            End If
            GSTApplication.Dispose()
        End If
        Processinfo("Activating Server.", 60)
        SetMasterLavelAndType()
        ' GetPort falls back to 8078 when portset.xml is missing or unreadable.
        Port = GetPort()
        ActivateServer(Port)
        AddInSystemStartup()
        Processinfo("Server Activated Successfully....", 100, 200)
        CheckandRunGSTSRVService()
        Dim Hostnm As String = Dns.GetHostName

        ' The tooltip shows host, port and version, for example "Running [HOST : 8078]".
        NotifyIcon1.Text = "Running [" & Hostnm & " : " & Port.ToString & "]  :: WEB GST Server (" & Glb_Pub_RevNo & "." & Glb_Pub_TokenNo & ")"
        NotifyIcon1.Visible = True
        ' tmr_Hide fades the splash away. Timer1's first tick starts the background worker, whose
        ' completion sets the thirty-minute interval.
        tmr_Hide.Enabled = True
        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Defaults both values to None when PartySetting.xml is absent. When the file exists, both
    ''' Config/MasterType and Config/MasterLavel nodes must be present, because a missing node
    ''' throws out of this method uncaught. The integers are cast straight to the GSTUtility enums.
    ''' </summary>
    Private Sub SetMasterLavelAndType()
        Dim MasterType As GSTUtility.PartyMasterType = PartyMasterType.None
        Dim MasterLavel As GSTUtility.PartyMasterLavel = PartyMasterLavel.None
        Dim GetRemot As GetRemotClassObject = New GetRemotClassObject()
        If System.IO.File.Exists(Application.StartupPath & "\Config\PartySetting.xml") Then
            Dim xmlDocument As XmlDocument = New XmlDocument()
            xmlDocument.Load(Application.StartupPath & "\Config\PartySetting.xml")
            Dim xmlnodeMastertype As XmlNode = xmlDocument.SelectSingleNode("Config/MasterType")
            Dim xmlNodeMasterLavel As XmlNode = xmlDocument.SelectSingleNode("Config/MasterLavel")
            MasterType = CType(UtilityFunction.DBNullToint(xmlnodeMastertype.InnerText), GSTUtility.PartyMasterType)
            MasterLavel = CType(UtilityFunction.DBNullToint(xmlNodeMasterLavel.InnerText), GSTUtility.PartyMasterLavel)
        End If
        GetRemot.ApplicationRegistration_DALC_SetMasterAndLavel(MasterType, MasterLavel)
    End Sub
    ''' <summary>
    ''' The End statement means callers never continue past this call.
    ''' </summary>
    Private Sub ShowMysqlInstallError()
        MessageBox.Show("MySql Database is not Install Properly.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End
    End Sub
    ''' <summary>
    ''' Returns the chosen drive, trimmed and upper-cased, through MyPathDrive. Returns False and
    ''' leaves it empty when the dialog is not confirmed with OK.
    ''' </summary>
    Public Function GetMySqlDrive(ByRef MyPathDrive As String) As Boolean
        MyPathDrive = ""
        Dim bln As Boolean = False
        Dim dlg As New frm_DriveList
        dlg.sendOption()
        If dlg.ShowDialog() = DialogResult.OK Then
            MyPathDrive = dlg.drive.Trim.ToUpper
            bln = True
        End If
        Return bln
    End Function
    ''' <summary>
    ''' When the database cannot be reached and the host is local, it first tries to start the
    ''' database service. If that fails, it asks for a drive, installs MySQL and polls. When the
    ''' host is remote and unreachable, the process ends. A reachable local database gets
    ''' UpdateMysqlDrive.
    ''' </summary>
    Private Sub CheckMySQLDatabase()
        Dim GetRemot As GetRemotClassObject = New GetRemotClassObject()
        If Not GetRemot.GSTApplicatationClass_CheckMySqlDatabase Then
            ' Or evaluates every operand, so GetIPAddress performs its DNS lookup even when
            ' ServerName is already "localhost".
            If ServerName.Trim.ToLower = "localhost" Or System.Environment.MachineName.ToLower = ServerName.ToLower Or GetIPAddress.ToLower = ServerName.ToLower Then
                Processinfo("CheckandRunMysqlND", 70)
                If Not CheckandRunMysql() Then
                    Hide()
                    If Me.Visible Then Hide()
                    Application.DoEvents()

                    Dim filepath As String = ""
                    ' Cancelling the drive dialog ends the process.
                    If Not GetMySqlDrive(filepath) Then
                        End
                    End If

                    If Not Me.Visible Then Show()
                    Application.DoEvents()
                    Processinfo("Installing Database", 70)
                    ' After installing, it waits 10 s, then makes up to nine checks. Each check
                    ' accepts either a reachable database or a running service. When neither
                    ' holds, it sleeps 5 s and tries again, so the worst case is 10 + 9 × 5 = 55 s
                    ' before the install error ends the process.
                    If InstallMySql(filepath) Then
                        Processinfo("Initializing Database", 70)
                        Application.DoEvents()
                        Threading.Thread.Sleep(10000)
                        Dim Chk As Boolean = False
                        For i As Integer = 1 To 9
                            If Not GetRemot.GSTApplicatationClass_CheckMySqlDatabase Then
                                If Not CheckandRunMysql() Then
                                    Threading.Thread.Sleep(5000)
                                    Continue For
                                Else
                                    Chk = True
                                    Exit For
                                End If
                            Else
                                Chk = True
                                Exit For
                            End If
                        Next
                        If Not Chk Then
                            ShowMysqlInstallError()
                        End If
                    Else
                        ShowMysqlInstallError()
                    End If
                End If
            Else
                MessageBox.Show("MySql Database is not Installed in remote database server.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If
        Else
            If ServerName.Trim.ToLower = "localhost" Or System.Environment.MachineName.ToLower = ServerName.ToLower Or GetIPAddress.ToLower = ServerName.ToLower Then
                UtilityFunction.UpdateMysqlDrive()
            End If
        End If
        GetRemot = Nothing

    End Sub

    ''' <summary>
    ''' Returns the first address in the host's DNS entry, or "" when the lookup fails or returns
    ''' nothing. A configured server IP only counts as local when it matches that first entry.
    ''' </summary>
    Function GetIPAddress() As String
        Dim myString As String = ""
        Try
            Dim Str As String = Dns.GetHostName
            Dim entry As IPHostEntry = Dns.GetHostByName(Str)
            Dim ipAddress() As IPAddress = entry.AddressList
            If ipAddress.Length > 0 Then
                myString = ipAddress(0).ToString.Trim
            End If

        Catch ex As Exception
        End Try
        Return myString
    End Function

    ''' <summary>
    ''' Returns True only when the named Windows service is installed and reports running after one
    ''' start attempt. An uninstalled service yields False without any start attempt.
    ''' </summary>
    Shared Function CheckandRunMysql() As Boolean
        Dim bln As Boolean = False
        Dim winService As New WinServiceHelper("BrasatiaGST", "localhost")
        If winService.CheckServiceExist = ServiceStatus.Installed Then
            If Not winService.CheckServiceRuning Then
                winService.RunWndService()
            End If
            bln = winService.CheckServiceRuning
        End If
        winService = Nothing
        Return bln
    End Function
    ''' <summary>
    ''' When a staged WGSTSRVService1.exe exists, it stops the installed service, copies the staged
    ''' file over WGSTSRVService.exe, deletes the staged copy and runs WGSTSRV.bat. It then waits 2
    ''' s and sets the service to interact with the desktop. A failed copy or delete jumps to chk,
    ''' which only runs the batch file when the service is not installed.
    ''' </summary>
    Public Shared Sub CheckandRunGSTSRVService()
        If IO.File.Exists(Application.StartupPath & "\WGSTSRVService1.exe") Then
            Dim winService As New WinServiceHelper("WEB GST Server", "localhost")
            If winService.CheckServiceExist = ServiceStatus.Installed Then
                winService.StopWndService()
            End If
            Try
                System.IO.File.Copy(Application.StartupPath & "\WGSTSRVService1.exe", Application.StartupPath & "\WGSTSRVService.exe", True)
                System.IO.File.Delete(Application.StartupPath & "\WGSTSRVService1.exe")
                If IO.File.Exists(Application.StartupPath & "\WGSTSRV.bat") Then
                    Process.Start(Application.StartupPath & "\WGSTSRV.bat")
                    Threading.Thread.Sleep(2000)
                End If
                Try
                    WinServiceHelper.InteractWithDesktop_ServiceWMI("WEB GST Server")
                Catch
                End Try
            Catch
                GoTo chk
            End Try
            ' Returning here keeps a successful update from also running the not-installed path
            ' below.
            Exit Sub
        End If
chk:
        Dim winService1 As New WinServiceHelper("WEB GST Server", "localhost")
        If Not winService1.CheckServiceExist = ServiceStatus.Installed Then

            If IO.File.Exists(Application.StartupPath & "\WGSTSRV.bat") Then
                Process.Start(Application.StartupPath & "\WGSTSRV.bat")
                Threading.Thread.Sleep(2000)
            End If
            Try
                WinServiceHelper.InteractWithDesktop_ServiceWMI("WEB GST Server")
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Both calls write straight to UI controls, so this must run on the UI thread.
    ''' ProgressBar1.Value must lie within the bar's Minimum and Maximum, or the assignment throws;
    ''' callers pass 10 to 100. The DoEvents calls let the label and bar repaint while the startup
    ''' chain keeps the UI thread busy.
    ''' </summary>
    Public Sub Processinfo(ByVal info As String, ByVal _Value As Integer, Optional ByVal _SleepTime As Integer = 100)
        lbl_info.Text = info
        ProgressBar1.Value = _Value
        Application.DoEvents()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Starts webse.exe from the startup folder when it exists, logging any launch error.
    ''' </summary>
    Private Sub Runwebse()
        If System.IO.File.Exists(Application.StartupPath & "\webse.exe") = True Then
            Try
                System.Diagnostics.Process.Start(Application.StartupPath & "\webse.exe")
            Catch ex As Exception
                WriteErrorLog("Runwebse1: " & ex.Message.ToString)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Chooses a TCP channel when tcpchannel.dll is present and an HTTP channel otherwise, both on
    ''' the given port. It registers GetRemotClassObject at URI "WGSTServer" as a Singleton, so all
    ''' clients share one server-side instance. CustomErrorsMode Off sends full exception details to
    ''' remote callers. A port already in use surfaces as SocketException; both failure paths show a
    ''' box and return False.
    ''' </summary>
    Private Function ActivateServer(ByVal port1 As Integer) As Boolean
        Try
            If IO.File.Exists(Application.StartupPath & "\tcpchannel.dll") Then
                ChannelServices.RegisterChannel(New System.Runtime.Remoting.Channels.Tcp.TcpChannel(port1), False)
            Else
                ChannelServices.RegisterChannel(New System.Runtime.Remoting.Channels.Http.HttpChannel(port1), False)
            End If
            RemotingConfiguration.CustomErrorsMode = CustomErrorsModes.Off
            RemotingConfiguration.RegisterWellKnownServiceType(GetType(GetRemotClassObject), "WGSTServer", WellKnownObjectMode.Singleton)
            Return True
        Catch se As System.Net.Sockets.SocketException
            MessageBox.Show(se.Message.ToString, "ActivateServer->1", MessageBoxButtons.OK)
            Return False
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "ActivateServer->2", MessageBoxButtons.OK)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Glb_CustomerID is cleared first, so it stays "" offline or when the service call throws. The
    ''' value is pushed to the remote object even when it is empty.
    ''' </summary>
    Private Sub LoadCustomerID()
        Glb_CustomerID = ""

        Try
            If WebGSTUtil.UtiFunction.IsInternetAvailable = True Then
                Dim AuthenticationHeaderValue As New AuthHeader

                AuthenticationHeaderValue.UserName = "CUSTOMER_SERVICE_USER"
                AuthenticationHeaderValue.Password = "CUSTOMER_SERVICE_PASSWORD"
                CHK_LastRegistration = New Service1
                CHK_LastRegistration.AuthHeaderValue = AuthenticationHeaderValue
                Glb_CustomerID = CHK_LastRegistration.GetCusID(CDId)
            End If
        Catch ex As Exception

        End Try
        Dim GetRemot As New GetRemotClassObject()
        GetRemot.ApplicationRegistration_DALC_SetCustomerID(Glb_CustomerID)
    End Sub


#Region "CheckRegistration"
    ''' <summary>
    ''' Two independent passes, each wrapped in its own Try. Pass one keys on the RegGSTRV/WinGSTRV
    ''' markers and CheckLastRegistration; pass two keys on RegSTRVV/WinSTRVV and CheckCDKey.
    ''' Offline, an existing marker from an earlier failed check arms tmr_Exit and shows
    ''' frm_Duplicate. Online, the markers are cleared and the service re-asks, recreating them only
    ''' on a negative answer.
    ''' </summary>
    Private Sub ChkLastReg()
        Try
            WriteErrorLog("ChkLastReg 1", "Serverlog")
            If Not WebGSTUtil.UtiFunction.IsInternetAvailable = True Then
                WriteErrorLog("ChkLastReg :IsInternetAvailable = False", "Serverlog")
                If File.Exists(Application.StartupPath & "\Config\RegGSTRV.enc") = True Or File.Exists(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinGSTRV.enc") = True Then
                    WriteErrorLog("ChkLastReg :IsInternetAvailable = False 1 " & File.Exists(Application.StartupPath & "\Config\RegGSTRV.enc").ToString, "Serverlog")
                    WriteErrorLog("ChkLastReg :IsInternetAvailable = False 2 " & System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "  " & File.Exists(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinGSTRV.enc").ToString, "Serverlog")
                    ' tmr_Exit is armed before the modal form opens, so the process ends when that
                    ' timer fires, whether or not the form has been dismissed.
                    Me.tmr_Exit.Enabled = True
                    Dim Det As New frm_Duplicate
                    Det.lbl_CDKey.Text = CDId
                    Det.lbl_RedID.Text = RegId
                    Det.SendOption(1)
                    Det.ShowDialog()
                End If

            Else
                WriteErrorLog("ChkLastReg :IsInternetAvailable = True", "Serverlog")
                Dim AuthenticationHeaderValue As New AuthHeader

                AuthenticationHeaderValue.UserName = "REGISTRATION_SERVICE_USER"
                AuthenticationHeaderValue.Password = "REGISTRATION_SERVICE_PASSWORD"
                CHK_LastRegistration = New Service1
                CHK_LastRegistration.AuthHeaderValue = AuthenticationHeaderValue

                Dim MyAddress As String = ""
                ' This local Port shadows the form's field, so the proxy port never affects the
                ' remoting port.
                Dim Port As Integer = 0
                Dim UserName As String = ""
                Dim Password As String = ""
                ' getproxySetting fills the four values by reference. A proxy is used only when
                ' both the address and the port are set, and explicit credentials only when both
                ' the user name and the password are non-empty; otherwise default credentials
                ' apply.
                UtiFunction.getproxySetting(Application.StartupPath, MyAddress, Port, UserName, Password)
                If MyAddress.Length > 0 And Port > 0 Then
                    Dim newProxy As New WebProxy("http://" & MyAddress & ":" & Port)
                    If UserName <> "" And Password <> "" Then
                        Dim myCreds As New NetworkCredential(UserName, Password)
                        newProxy.Credentials = myCreds
                    Else
                        newProxy.Credentials = CredentialCache.DefaultCredentials
                    End If
                    CHK_LastRegistration.Proxy = newProxy
                End If

                ' The markers are deleted before the online call. A positive answer then leaves no
                ' markers, and the offline path stops blocking.
                If File.Exists(Application.StartupPath & "\Config\RegGSTRV.enc") = True Then
                    Try
                        System.IO.File.Delete(Application.StartupPath & "\Config\RegGSTRV.enc")
                    Catch ex As Exception
                        WriteErrorLog("ChkLastReg :IsInternetAvailable = True error while delete config file" & ex.Message, "Serverlog")
                    End Try
                End If
                If File.Exists(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinGSTRV.enc") = True Then

                    Try
                        System.IO.File.Delete(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinGSTRV.enc")
                    Catch ex As Exception
                        WriteErrorLog("ChkLastReg :IsInternetAvailable = True error while delete sysfile file" & ex.Message, "Serverlog")
                    End Try
                End If
                If CDId Is Nothing Then CDId = ""
                If RegId Is Nothing Then RegId = ""
                If CHK_LastRegistration.CheckLastRegistration(CDId, RegId) Then


                Else
                    Try
                        ' Recreated markers in both locations let the next offline start block as
                        ' well. The system-folder copy gets a fixed past write time.
                        System.IO.File.Create(Application.StartupPath & "\Config\RegGSTRV.enc")
                    Catch ex As Exception
                    End Try
                    Try
                        IO.File.Create(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinGSTRV.enc", 0)
                        GC.Collect()
                        Application.DoEvents()
                        Dim dt As New DateTime(2000, 1, 1)
                        IO.File.SetLastWriteTime(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinGSTRV.enc", dt)
                    Catch ex As Exception
                    End Try

                    tmr_Exit.Enabled = True
                    Dim Det As New frm_Duplicate
                    Det.lbl_CDKey.Text = CDId
                    Det.lbl_RedID.Text = RegId
                    Det.SendOption(2)
                    Det.ShowDialog()
                End If
            End If
        Catch ex As Exception
            WriteErrorLog("ChkLastReg " & ex.Message.ToString)
        End Try
        Try
            If Not WebGSTUtil.UtiFunction.IsInternetAvailable = True Then
                If File.Exists(Application.StartupPath & "\Config\RegSTRVV.enc") = True Or File.Exists(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinSTRVV.enc") = True Then
                    tmr_Exit.Enabled = True
                    Dim Det As New frm_Duplicate
                    Det.lbl_CDKey.Text = CDId
                    Det.lbl_RedID.Text = RegId
                    Det.SendOption(2)
                    Det.ShowDialog()
                End If
            Else
                Dim AuthenticationHeaderValue As New AuthHeader

                AuthenticationHeaderValue.UserName = "REGISTRATION_SERVICE_USER"
                AuthenticationHeaderValue.Password = "REGISTRATION_SERVICE_PASSWORD"
                If File.Exists(Application.StartupPath & "\Config\RegSTRVV.enc") = True Or File.Exists(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinSTRVV.enc") = True Then
                    Try
                        System.IO.File.Delete(Application.StartupPath & "\Config\RegSTRVV.enc")
                    Catch
                    End Try
                    Try
                        System.IO.File.Delete(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinSTRVV.enc")
                    Catch
                    End Try
                End If
                If CDId Is Nothing Then CDId = ""
                If RegId Is Nothing Then RegId = ""
                ' A key made only of dashes or spaces counts as empty, and the second check is
                ' skipped.
                If CDId.ToString.Trim.Replace("-", "") = "" Then
                    Exit Sub
                End If
                CHK_LastRegistration = New Service1
                CHK_LastRegistration.AuthHeaderValue = AuthenticationHeaderValue
                Dim MyAddress As String = ""
                Dim Port As Integer = 0
                Dim UserName As String = ""
                Dim Password As String = ""
                UtiFunction.getproxySetting(Application.StartupPath, MyAddress, Port, UserName, Password)
                If MyAddress.Length > 0 And Port > 0 Then
                    Dim newProxy As New WebProxy("http://" & MyAddress & ":" & Port)
                    If UserName <> "" And Password <> "" Then
                        Dim myCreds As New NetworkCredential(UserName, Password)
                        newProxy.Credentials = myCreds
                    Else
                        newProxy.Credentials = CredentialCache.DefaultCredentials
                    End If
                    CHK_LastRegistration.Proxy = newProxy
                End If

                ' Unlike the other deletes, these two are not individually wrapped. A failure
                ' falls to the outer Catch, which swallows it.
                If CHK_LastRegistration.CheckCDKey(CDId) Then
                    If File.Exists(Application.StartupPath & "\Config\RegSTRVV.enc") = True Then
                        System.IO.File.Delete(Application.StartupPath & "\Config\RegSTRVV.enc")
                    End If
                    If File.Exists(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinSTRVV.enc") = True Then
                        System.IO.File.Delete(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinSTRVV.enc")
                    End If
                Else
                    Try
                        IO.File.Create(Application.StartupPath & "\Config\RegSTRVV.enc")
                    Catch ex As Exception
                    End Try
                    Try
                        IO.File.Create(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinSTRVV.enc")
                        GC.Collect()
                        Application.DoEvents()
                        Dim dt As New DateTime(2000, 1, 1)
                        IO.File.SetLastWriteTime(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinSTRVV.enc", dt)
                    Catch ex As Exception
                    End Try
                    tmr_Exit.Enabled = True
                    WriteErrorLog("ChkLastReg 558 " & System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinSTRVV.enc  CDID " & CDId)
                    Dim Det As New frm_Duplicate
                    Det.lbl_CDKey.Text = CDId
                    Det.lbl_RedID.Text = RegId
                    Det.SendOption(2)
                    Det.ShowDialog()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as ChkLastReg, using the "blk" markers and the CdkeyBlock call. Offline, an
    ''' existing marker shows frm_Block and arms tmr_Exit. Online, both markers are cleared before
    ''' the service is asked again.
    ''' </summary>
    Private Sub DownloadBlockCD()
        If Not WebGSTUtil.UtiFunction.IsInternetAvailable = True Then
            If File.Exists(Application.StartupPath & "\Config\RegGSTRVblk.enc") = True Or File.Exists(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\\WinGSTRVblk.enc") = True Then
                tmr_Exit.Enabled = True
                Dim Det As New frm_Block
                Det.lbl_CDID.Text = CDId
                Det.ShowDialog()
            End If
        Else
            WriteErrorLog("DownloadBlockCD :IsInternetAvailable = True", "Serverlog")
            Dim AuthenticationHeaderValue As New AuthHeader

            AuthenticationHeaderValue.UserName = "BLOCK_SERVICE_USER"
            AuthenticationHeaderValue.Password = "BLOCK_SERVICE_PASSWORD"
            If File.Exists(Application.StartupPath & "\Config\RegGSTRVblk.enc") = True Then
                Try
                    System.IO.File.Delete(Application.StartupPath & "\Config\RegGSTRVblk.enc")
                Catch ex As Exception
                    WriteErrorLog("DownloadBlockCD :IsInternetAvailable = True error while delete config file" & ex.Message, "Serverlog")
                End Try

            End If
            If File.Exists(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinGSTRVblk.enc") = True Then

                Try
                    System.IO.File.Delete(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinGSTRVblk.enc")
                Catch ex As Exception
                    WriteErrorLog("DownloadBlockCD :IsInternetAvailable = True error while delete sysfile file" & ex.Message, "Serverlog")
                End Try
            End If
            If CDId Is Nothing Then CDId = ""
            Try
                Dim Iscdkeyblock As String = ""
                CHK_LastRegistration = New Service1
                CHK_LastRegistration.AuthHeaderValue = AuthenticationHeaderValue


                Dim MyAddress As String = ""
                Dim Port As Integer = 0
                Dim UserName As String = ""
                Dim Password As String = ""
                UtiFunction.getproxySetting(Application.StartupPath, MyAddress, Port, UserName, Password)
                If MyAddress.Length > 0 And Port > 0 Then
                    Dim newProxy As New WebProxy("http://" & MyAddress & ":" & Port)
                    If UserName <> "" And Password <> "" Then
                        Dim myCreds As New NetworkCredential(UserName, Password)
                        newProxy.Credentials = myCreds
                    Else
                        newProxy.Credentials = CredentialCache.DefaultCredentials
                    End If
                    CHK_LastRegistration.Proxy = newProxy
                End If
                WriteErrorLog("Iscdkeyblock 11 " & Iscdkeyblock, "Serverlog")
                WriteErrorLog("Iscdkeyblock 12 cdkey " & CDId, "Serverlog")
                Iscdkeyblock = CHK_LastRegistration.CdkeyBlock(CDId)
                WriteErrorLog("Iscdkeyblock 13 " & Iscdkeyblock, "Serverlog")
                ' The service's string answer is compared case-insensitively with "true". Any
                ' other text, including an empty string, leaves the key unblocked. A Nothing
                ' answer throws, and the Catch below swallows it.
                If Iscdkeyblock.ToLower = "true" Then

                    Try
                        System.IO.File.Create(Application.StartupPath & "\Config\RegGSTRVblk.enc")
                    Catch ex As Exception
                    End Try

                    Try
                        IO.File.Create(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinGSTRVblk.enc", 0)
                        GC.Collect()
                        Application.DoEvents()
                        Dim dt As New DateTime(2000, 1, 1)
                        IO.File.SetLastWriteTime(System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\WinGSTRVblk.enc", dt)
                    Catch ex As Exception
                    End Try
                    tmr_Exit.Enabled = True
                    Dim Det As New frm_Block
                    Det.lbl_CDID.Text = CDId
                    Det.ShowDialog()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Looks for CDId among the root/cdkey entries of the decrypted WEBeGST.enc, trimmed and
    ''' case-insensitive. When the file is absent and IsCombo is set, it tries a copy under Program
    ''' Files on the system drive; Left of the system folder, for example "C:\Windows\system32",
    ''' yields "C". Read or decrypt errors are logged and count as not blocked.
    ''' </summary>
    Private Function CheckBlocking_Local() As Boolean

        If System.IO.File.Exists(Application.StartupPath & "\Settings\WEBeGST.enc") Then
            Try

                Dim xmldoc As Xml.XmlDataDocument = New Xml.XmlDataDocument
                xmldoc.LoadXml(DecryptFile(Application.StartupPath & "\Settings\WEBeGST.enc", "p?M???[?"))


                Dim xmlnode As Xml.XmlNodeList = xmldoc.SelectNodes("root/cdkey")
                For Each chldNode As Xml.XmlNode In xmlnode
                    If CDId.Trim.ToUpper = chldNode.InnerText.Trim.ToUpper Then
                        Return True
                    End If
                Next
            Catch ex As Exception
                WriteErrorLog("CheckBlocking_Local " & ex.Message.ToString)
                Return False
            End Try

        ElseIf IsCombo Then
            If System.IO.File.Exists(Microsoft.VisualBasic.Left(Environment.GetFolderPath(Environment.SpecialFolder.System), 1) & ":\Program Files\MySQL\MySQL Server 5.0\Settings\WEBeGST.enc") Then
                Try
                    Dim xmldoc As Xml.XmlDataDocument = New Xml.XmlDataDocument
                    xmldoc.LoadXml(DecryptFile(Microsoft.VisualBasic.Left(Environment.GetFolderPath(Environment.SpecialFolder.System), 1) & ":\Program Files\MySQL\MySQL Server 5.0\Settings\WEBeGST.enc", "p?M???[?"))
                    Dim xmlnode As Xml.XmlNodeList = xmldoc.SelectNodes("root/cdkey")
                    For Each chldNode As Xml.XmlNode In xmlnode
                        If CDId.Trim.ToUpper = chldNode.InnerText.Trim.ToUpper Then
                            Return True
                        End If
                    Next
                Catch ex As Exception
                    WriteErrorLog("CheckBlocking_Local " & ex.Message.ToString)
                    Return False
                End Try
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Returns False (not blocked) when offline, when DownloadBlockFile returns 3 or more, or when
    ''' CDId is shorter than six characters. Only after those checks does it search the freshly
    ''' downloaded list.
    ''' </summary>
    Private Function CheckBlocking() As Boolean
        Dim xmlDoc As Xml.XmlDataDocument = New Xml.XmlDataDocument
        If Not WebGSTUtil.UtiFunction.IsInternetAvailable = True Then
            Return False
        End If
        If DownloadBlockFile() >= 3 Then
            Return False
        End If
        If CDId.Trim.Length < 6 Then
            Return False
        End If
        Try
            xmlDoc.LoadXml(DecryptFile(Application.StartupPath & "\Settings\WEBeGST.enc", "p?M???[?"))
            Dim xmlnode As Xml.XmlNodeList = xmlDoc.SelectNodes("root/cdkey")

            For Each chldNode As Xml.XmlNode In xmlnode
                If CDId.Trim.ToUpper = chldNode.InnerText.Trim.ToUpper Then
                    Return True
                End If
            Next
        Catch ex As Exception
            WriteErrorLog("CheckBlocking " & ex.Message.ToString)
            Return False
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Deletes and recreates Temp1, downloads the list for the current edition, copies it into
    ''' Settings and checks that it decrypts. Any exception from DownloadFile returns 4 at once.
    ''' Each decrypt or file error increments DwnCounter: while it is 0 to 2 the loop repeats, and a
    ''' failure with the counter already at 3 ends the loop. The counter is returned, so a first-try
    ''' success gives 0.
    ''' </summary>
    Private Function DownloadBlockFile() As Double
        Dim WebClnt As System.Net.WebClient = New System.Net.WebClient
        Dim DwnSucess As Boolean = False
        Dim DwnCounter As Double = 0
        Do
            Try
                If System.IO.Directory.Exists(Application.StartupPath & "\Temp1") = True Then
                    System.IO.Directory.Delete(Application.StartupPath & "\Temp1", True)
                End If
                If System.IO.Directory.Exists(Application.StartupPath & "\Temp1") = False Then
                    System.IO.Directory.CreateDirectory(Application.StartupPath & "\Temp1")
                End If
                Try
                    If IsCombo = False Then
                        WebClnt.DownloadFile("http://www.vendor.example/MELSAREX/WEBeGSTd.zip", Application.StartupPath & "\Temp1\WEBeGST.enc")
                    Else
                        WebClnt.DownloadFile("http://www.vendor.example/MELSAREX/WEBeTAXd.zip", Application.StartupPath & "\Temp1\WEBeGST.enc")
                    End If

                    WebClnt = Nothing
                Catch exx As Exception
                    WriteErrorLog("DownloadBlockFile1 " & exx.Message.ToString)
                    Return 4
                End Try
                ' When no file arrived, the loop is marked finished. The decrypt attempt below
                ' still runs against whatever WEBeGST.enc already sits in Settings.
                If System.IO.File.Exists(Application.StartupPath & "\Temp1\WEBeGST.enc") = True Then
                    System.IO.File.Copy(Application.StartupPath & "\Temp1\WEBeGST.enc", Application.StartupPath & "\Settings\WEBeGST.enc", True)
                Else
                    DwnSucess = True
                End If

                Dim xmlDoc As Xml.XmlDocument = New Xml.XmlDocument
                Try
                    xmlDoc.LoadXml(DecryptFile(Application.StartupPath & "\Settings\WEBeGST.enc", "p?M???[?"))
                    DwnSucess = True
                Catch ex As Exception
                    WriteErrorLog("DownloadBlockFile2 " & ex.Message.ToString)
                    If DwnCounter <= 2 Then
                        DwnSucess = False
                    Else
                        DwnSucess = True
                    End If
                    DwnCounter = DwnCounter + 1

                End Try
            Catch ex As Exception
                WriteErrorLog("DownloadBlockFile3 " & ex.Message.ToString)
                If DwnCounter <= 2 Then
                    DwnSucess = False
                Else
                    DwnSucess = True
                End If
                DwnCounter = DwnCounter + 1
            End Try
        Loop Until DwnSucess = True
        Return DwnCounter
    End Function

    ''' <summary>
    ''' End stops the process at once; form closing handlers and Dispose calls are not run. Both
    ''' check threads rely on this tick to shut the server down.
    ''' </summary>
    Private Sub tmr_Exit_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Exit.Tick
        End
    End Sub
    ''' <summary>
    ''' Reads the first serverport element through Val, so "9090" gives 9090 and non-numeric text
    ''' gives 0. A missing file or element keeps the default of 8078.
    ''' </summary>
    Private Function GetPort() As Integer
        Dim Port As Integer = 8078
        Dim xmlConfig As XmlDocument = New XmlDocument
        Try
            xmlConfig.Load(Application.StartupPath & "\Config\portset.xml")
            Port = CType(Val(xmlConfig.GetElementsByTagName("serverport")(0).InnerText), Integer)
        Catch ex As Exception
        End Try
        Return Port
    End Function

    Private Sub ClientListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientListToolStripMenuItem.Click
        Dim ClntList As New frm_ClientList
        ClntList.SendOption()
        ClntList.Show()
    End Sub

    Private Sub BackupDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupDataToolStripMenuItem.Click

    End Sub

    Private Sub RestoreDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreDataToolStripMenuItem.Click

    End Sub

    Private Sub AboutUsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutUsToolStripMenuItem.Click
        Dim UsAbout As New frm_About
        UsAbout.ShowDialog()
    End Sub

    Private Sub RemoteSupportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoteSupportToolStripMenuItem.Click
        If IO.File.Exists(Application.StartupPath & "\Tools\Viewer.exe") Then
            Process.Start(Application.StartupPath & "\Tools\Viewer.exe")
        Else
            MessageBox.Show("Viewer not found", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' IsActivate_2018 and Glb_CDKey are captured before the registration dialog can change them.
    ''' The API login is re-linked to the new key only when online and when the installation was not
    ''' already 2018-activated.
    ''' </summary>
    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        Dim blnTmpDBCheck As Boolean = IsActivate_2018
        Dim TmpCDKey As String = Glb_CDKey
        Dim ClsMain As ClsMain = New ClsMain(IsCombo)
        ClsMain.ShowRegisterMultiUserMnu()
        If WebGSTUtil.UtiFunction.IsInternetAvailable = True Then
            If blnTmpDBCheck = False Then
                UpdateCDkey(TmpCDKey)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disposes the tray icon and tries to unregister a channel; errors are ignored. It then asks
    ''' every process named WGSTSRV to close its main window, killing any that have not exited by
    ''' the time HasExited is checked.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Try
            NotifyIcon1.Dispose()
            ChannelServices.UnregisterChannel(New System.Runtime.Remoting.Channels.Http.HttpChannel(Port))
        Catch ex As Exception

        End Try
        Try
            For Each pro As Process In Process.GetProcessesByName("WGSTSRV")
                pro.CloseMainWindow()
                If pro.HasExited = False Then
                    pro.Kill()
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When the stored activation does not validate, the splash hides and the registration form
    ''' runs. If the product is still unregistered afterwards, the process ends. It then copies the
    ''' key, registration ID, user count and registration year into the data layer and globals, and
    ''' starts the two licence-check threads. Any exception shows the full error and ends the
    ''' process.
    ''' </summary>
    Private Sub CheckRegistration()
        Try
            Dim ClsMain As ClsMain = New ClsMain(IsCombo)
            If ClsMain.CheckSettingsMultiUser(ClsMain.GetActKeyMultiUser) = False Then
                Hide()
                If Me.Visible Then Hide()
                Application.DoEvents()
                ClsMain.ShowRegisterMultiUser()
                Me.Show()
                If Not Me.Visible Then Me.Show()
                Application.DoEvents()
                If ClsMain.GetIsRegister() = False Then
                    MessageBox.Show("Problem in registration" & vbNewLine & "Please Contact vender", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Application.DoEvents()
                    End
                End If
            End If
            Dim Financyear = ""
            Dim FinanceMonth = ""
            Dim FinanceSn = ""
            Dim strcidid As String = ""
            Dim GSTApplication As ApplicationRegistration_DALC = New ApplicationRegistration_DALC(New GSTApplicatationClass)
            strcidid = ClsMain.GetCDKeyStrMultiUser(Financyear, FinanceMonth, FinanceSn)
            WriteErrorLog("cidid = " & strcidid)
            Dim RegYear As Double
            Dim RegUser As Short

            ' "MC" is the combo edition code and "M" the plain one. RegYear and RegUser come back
            ' by reference and are only logged and used for the year choice below.
            ApplicationRegistration_DALC.ReadRegistrationInfo(RegYear, RegUser, ClsMain.Get_RegID, IIf(IsCombo, "MC", "M"))
            ApplicationRegistration_DALC.SetCDKey(strcidid)
            WriteErrorLog("Savedyear " & RegYear & " saveduser  " & RegUser)
            GSTApplication.SetRegID(ClsMain.Get_RegID)

            ' The newest match wins: either the activation flag or the saved year can select a
            ' year. 2017 is chosen only by its flag here, not by a saved RegYear of 2017. The
            ' Register menu item is made visible only for 2017 to 2020.
            If ClsMain.IsActivate2022 Or RegYear = 2022 Then
                GSTApplication.SetRegistrationYear(2022)
            ElseIf ClsMain.IsActivate2021 Or RegYear = 2021 Then
                GSTApplication.SetRegistrationYear(2021)
            ElseIf ClsMain.IsActivate2020 Or RegYear = 2020 Then
                GSTApplication.SetRegistrationYear(2020)
                RegisterToolStripMenuItem.Visible = True
            ElseIf ClsMain.IsActivate2019 Or RegYear = 2019 Then
                GSTApplication.SetRegistrationYear(2019)
                RegisterToolStripMenuItem.Visible = True
            ElseIf ClsMain.IsActivate2018 Or RegYear = 2018 Then
                GSTApplication.SetRegistrationYear(2018)
                RegisterToolStripMenuItem.Visible = True
            ElseIf ClsMain.IsActivate2017 Then
                GSTApplication.SetRegistrationYear(2017)
                RegisterToolStripMenuItem.Visible = True
            End If
            Dim CustID As String = ""
            ClsMain.GetUserInfo(CustID)
            ApplicationRegistration_DALC.SetNoofUser(ClsMain.NoofUsers)
            GSTApplication.SetIsCombo(IsCombo)
            GSTApplication = Nothing
            Glb_Noofusers = ClsMain.NoofUsers
            Glb_CDKey = ClsMain.Get_CDKey
            RegId = ClsMain.Get_RegID
            CDId = ClsMain.Get_CDID

            ' SetCDKey is called again with CDId, after the earlier call with the string from
            ' GetCDKeyStrMultiUser.
            ApplicationRegistration_DALC.SetCDKey(CDId)

            TH_CheckLastRegistration = New Threading.Thread(AddressOf ChkLastReg)
            TH_CheckLastRegistration.Priority = Threading.ThreadPriority.Normal
            TH_CheckLastRegistration.Start()
            TH_Block = New Threading.Thread(AddressOf DownloadBlockCD)
            TH_Block.Priority = Threading.ThreadPriority.Normal
            TH_Block.Start()
        Catch ex As Exception
            MessageBox.Show("Problem in registration " & ex.ToString & vbNewLine & "Please Contact vender", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.DoEvents()
            End
        End Try

    End Sub

    ''' <summary>
    ''' Re-reads registration after the Register menu, with the same year rules as CheckRegistration
    ''' except that a saved RegYear of 2017 also counts. Errors in that part are swallowed. For
    ''' 2018-activated installs it then updates the stored API login when the key changed.
    ''' </summary>
    Private Sub UpdateCDkey(ByVal PrvCDKey As String)
        Try

            Dim ClsMain As ClsMain = New ClsMain(IsCombo)
            If ClsMain.CheckSettingsMultiUser(ClsMain.GetActKeyMultiUser) = True Then
                Dim Financyear = ""
                Dim FinanceMonth = ""
                Dim FinanceSn = ""
                Dim GSTApplication As ApplicationRegistration_DALC = New ApplicationRegistration_DALC(New GSTApplicatationClass)
                Dim strcidid As String = ClsMain.GetCDKeyStrMultiUser(Financyear, FinanceMonth, FinanceSn)
                ApplicationRegistration_DALC.SetCDKey(strcidid)
                GSTApplication.SetRegID(ClsMain.Get_RegID)
                Dim RegYear As Double
                Dim RegUser As Short
                ApplicationRegistration_DALC.ReadRegistrationInfo(RegYear, RegUser, ClsMain.Get_RegID, IIf(IsCombo, "MC", "M"))
                ApplicationRegistration_DALC.SetCDKey(strcidid)
                WriteErrorLog("Savedyear " & RegYear & " saveduser  " & RegUser)
                If ClsMain.IsActivate2022 Or RegYear = 2022 Then
                    GSTApplication.SetRegistrationYear(2022)
                ElseIf ClsMain.IsActivate2021 Or RegYear = 2021 Then
                    GSTApplication.SetRegistrationYear(2021)
                ElseIf ClsMain.IsActivate2020 Or RegYear = 2020 Then
                    GSTApplication.SetRegistrationYear(2020)
                    RegisterToolStripMenuItem.Visible = True
                ElseIf ClsMain.IsActivate2019 Or RegYear = 2019 Then
                    GSTApplication.SetRegistrationYear(2019)
                    RegisterToolStripMenuItem.Visible = True
                ElseIf ClsMain.IsActivate2018 Or RegYear = 2018 Then
                    GSTApplication.SetRegistrationYear(2018)
                    RegisterToolStripMenuItem.Visible = True
                ElseIf ClsMain.IsActivate2017 Or RegYear = 2017 Then
                    GSTApplication.SetRegistrationYear(2017)
                    RegisterToolStripMenuItem.Visible = True
                End If
                Dim CustID As String = ""
                ClsMain.GetUserInfo(CustID)
                ApplicationRegistration_DALC.SetNoofUser(ClsMain.NoofUsers)
                GSTApplication.SetIsCombo(IsCombo)
                GSTApplication = Nothing
                Glb_Noofusers = ClsMain.NoofUsers
            End If
            Glb_CDKey = ClsMain.Get_CDKey
            RegId = ClsMain.Get_RegID
            CDId = ClsMain.Get_CDID

            ApplicationRegistration_DALC.SetCDKey(CDId)
        Catch ex As Exception
        End Try
        If IsActivate_2018 Then
            Dim otmpremot As GetRemotClassObject = New GetRemotClassObject()
            Dim tmpdst As DataSet = otmpremot.GetAPILoginData
            ' The table lookup by name is case-insensitive here, since only one table matches.
            ' Rows(0) requires at least one row.
            If Not tmpdst Is Nothing AndAlso Not tmpdst.Tables("gst_apiloginmaster") Is Nothing Then
                Dim UserId As String = UtilityFunction.DBNullToStr(tmpdst.Tables("Gst_ApiLoginMaster").Rows(0)("Userid"))
                Dim Password As String = UtilityFunction.DBNullToStr(tmpdst.Tables("Gst_ApiLoginMaster").Rows(0)("Password"))
                Dim EmailID As String = UtilityFunction.DBNullToStr(tmpdst.Tables("Gst_ApiLoginMaster").Rows(0)("EmailID"))
                Dim MobileNO As String = UtilityFunction.DBNullToStr(tmpdst.Tables("Gst_ApiLoginMaster").Rows(0)("MobileNO"))
                Dim FlagC1 As String = UtilityFunction.DBNullToStr(tmpdst.Tables("Gst_ApiLoginMaster").Rows(0)("FlagC1"))
                Dim ID As Integer = UtilityFunction.DBNullToint(tmpdst.Tables("Gst_ApiLoginMaster").Rows(0)("ID"))
                ' Not binds only to the first comparison. The service is called when CDId's prefix
                ' before the first dash differs from FlagC1 and the previous key equals FlagC1.
                ' For "AB12-XY9" the prefix is "AB12". A CDId without a dash makes Substring
                ' throw, and this part has no Catch.
                If Not CDId.Substring(0, CDId.IndexOf("-")) = FlagC1.Trim And PrvCDKey.Trim = FlagC1.Trim Then
                    Dim AuthenticationHeaderValue As New AuthHeader

                    AuthenticationHeaderValue.UserName = "REGISTRATION_SERVICE_USER"
                    AuthenticationHeaderValue.Password = "REGISTRATION_SERVICE_PASSWORD"
                    CHK_LastRegistration = New Service1
                    CHK_LastRegistration.AuthHeaderValue = AuthenticationHeaderValue
                    If CHK_LastRegistration.ChangeCDKeyGST(UserId, Password, EmailID, PrvCDKey, CDId, RegId) Then
                        otmpremot.UpdateApiLogingDetails(CDId.Substring(0, CDId.IndexOf("-")), ID)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Disabling the timer and checking IsBusy keep two worker runs from overlapping.
    ''' RunWorkerCompleted re-enables the timer.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        If Not backgroundWorker1.IsBusy Then
            backgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Downloads the live-update XML, from the URL in My.Settings.LiveUpdateXml, into APItemp.
    ''' Every error is swallowed, so a failed download leaves any older copy in APItemp for
    ''' compareXMLAPIFiles to read.
    ''' </summary>
    Private Sub DownloadUpdatexml()

        Try
            Dim LiveXmlloc As String = ""
            Dim InstallloupdateXmlloc As String = ""
            LiveXmlloc = My.Settings.LiveUpdateXml
            Try
                If System.IO.Directory.Exists(Application.StartupPath & "\APItemp") Then
                    File.SetAttributes(Application.StartupPath & "\APItemp", FileAttributes.Normal)
                End If
            Catch
            End Try

            InstallloupdateXmlloc = Application.StartupPath & "\APItemp\APILiveUpdate.xml"

            Dim myWebClient As WebClient = New WebClient()
            myWebClient.DownloadFile(LiveXmlloc, InstallloupdateXmlloc)
        Catch
        End Try


    End Sub

    ''' <summary>
    ''' sourceXmlDoc holds the downloaded APItemp file and destXmlDoc the installed Config copy. It
    ''' returns True only when the installed Ver is strictly lower; for example, installed 1.5
    ''' against downloaded 1.6 gives True, and equal versions give False. Either file failing to
    ''' load gives False. A missing Ver element throws to the caller.
    ''' </summary>
    Private Function compareXMLAPIFiles() As Boolean
        Dim LiveXMLavblDataversion As Double

        Dim sourceXmlFileLoc As String = Application.StartupPath & "\Config\APILiveUpdate.xml"
        Dim destXmlFileLoc As String = Application.StartupPath & "\APItemp\APILiveUpdate.xml"

        Dim sourceXmlDoc As XmlDocument = New XmlDocument
        Dim destXmlDoc As XmlDocument = New XmlDocument
        Try
            sourceXmlDoc.Load(destXmlFileLoc)
        Catch
            Return False
        End Try
        Try
            destXmlDoc.Load(sourceXmlFileLoc)
        Catch
            Return False
        End Try
        LiveXMLavblDataversion = Double.Parse(sourceXmlDoc.GetElementsByTagName("Ver").Item(0).InnerText)
        If Double.Parse(destXmlDoc.GetElementsByTagName("Ver").Item(0).InnerText) < LiveXMLavblDataversion Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub RepairDatabaseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RepairDatabaseToolStripMenuItem.Click
        Dim GSTApp As New GSTBLL.GSTApplicatationClass
        GSTApp.RepairDatabase()
    End Sub

    ''' <summary>
    ''' Fades opacity from 0.9 down to 0.1 in nine steps of 70 ms, about 0.63 s in all, then hides
    ''' the form until Visible reads False. Opacity is left at 0.1.
    ''' </summary>
    Private Sub tmr_Hide_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Hide.Tick
        tmr_Hide.Enabled = False

        For i As Integer = 90 To 10 Step -10
            Me.Opacity = i / 100
            Application.DoEvents()
            System.Threading.Thread.Sleep(70)
            Application.DoEvents()
        Next
        Do
            Me.Hide()
        Loop Until Me.Visible = False

    End Sub


End Class
