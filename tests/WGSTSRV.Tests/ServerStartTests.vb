Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Http
Imports Xunit

''' <summary>
''' The server program's start, run from a copy of its program folder (010_WGSTSRV/src/bin/Debug)
''' in processes of their own: the start up to the licence wall, the start-up behind it, and the
''' rules the start rests on. Needs an X display (xvfb-run), MariaDB with the user the shipped
''' settings name, and the licence and live-update stand-ins (started here when they aren't listening).
''' </summary>
Public Class ServerStartTests
    Implements IClassFixture(Of ProgramFolder)

    ''' <summary>
    ''' One ProgramFolder is shared by every test in this class, and xUnit runs them one at a time.
    ''' Each test therefore sees the files earlier tests left in Folder.Root; several tests write
    ''' back in Finally what they change.
    ''' </summary>
    Private ReadOnly Folder As ProgramFolder

    Public Sub New(ByVal folder As ProgramFolder)
        Me.Folder = folder
    End Sub

    <Fact>
    Public Sub Start_StopsAtTheLicenceWall_ProgramEnds()
        ' Licence mode runs the whole StartSTServer.Main. After 180 seconds Run kills the harness
        ' and Exited is False.
        Dim result = Folder.Run("licence", 180)
        Assert.True(result.Exited, "the program did not end: " & result.Output)
        Assert.Contains("WINDOW frm_Splash", result.Output)
        Assert.Contains("Problem in registration", result.Output)
        ' Without "MAIN RETURNED", the process ended inside Main instead of returning from it.
        ' Temp1, which the fixture never copies, shows the start reached its folder creation.
        Assert.DoesNotContain("MAIN RETURNED", result.Output)
        Assert.True(Directory.Exists(Path.Combine(Folder.Root, "Temp1")), "folders not created")
    End Sub

    <Fact>
    Public Sub SecondStart_EndsAtOnce_WhileOneRuns()
        ' The first start has passed its own CheckInstance once it creates its folders.
        Dim uploaded As String = Path.Combine(Folder.Root, "UploadedDocs")
        ' UploadedDocs is removed first, so its reappearance marks the moment the first start has
        ' made its folders.
        If Directory.Exists(uploaded) Then Directory.Delete(uploaded, True)
        Using first As Process = Folder.Start("WGSTSRV.exe", "")
            Try
                Dim deadline As Date = Now.AddSeconds(60)
                ' Polls every 200 ms for up to 60 seconds, and stops early if the first start
                ' ends.
                While Not Directory.Exists(uploaded) AndAlso Now < deadline AndAlso Not first.HasExited
                    Threading.Thread.Sleep(200)
                End While
                Assert.False(first.HasExited, "the first start ended")
                Using second As Process = Folder.Start("WGSTSRV.exe", "")
                    Assert.True(second.WaitForExit(30000), "the second start did not end")
                    If Not second.HasExited Then second.Kill()
                End Using
                Assert.False(first.HasExited, "the first start ended with the second")
            Finally
                ' The first start is killed here so that no server process outlives the test.
                If Not first.HasExited Then first.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub StartupBehindTheLicence_CreatesDatabases_ServesOverRemoting()
        ' The server is to listen on a port that is free at this moment. The port is written to
        ' portset.xml, which GetPort reads (see GetPort_DefaultsTo8078_ElseTakesTheSetting).
        Dim port As Integer = FreePort()
        File.WriteAllText(Path.Combine(Folder.Root, "Config", "portset.xml"), "<port><serverport>" & port & "</serverport></port>")
        ' Without Winzdbver.dll, CheckDBUpdate answers True (see
        ' CheckDBUpdate_ComparesTheVersions). The start-up then runs UpdateDatabase and
        ' UpdateDBVersion, and the last assertion checks for the rewritten file.
        File.Delete(Path.Combine(Folder.Root, "Winzdbver.dll"))
        ' An organisation database of this test's own, so that the start-up has to create it.
        Dim dbname As String = "wgstsrv_test_" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim dataConfig As String = Path.Combine(Folder.Root, "DataConfig.xml")
        Dim shipped As String = File.ReadAllText(dataConfig)
        ' Only the text of the BLLdbname element changes; the shipped text is kept so Finally can
        ' write it back.
        File.WriteAllText(dataConfig, Text.RegularExpressions.Regex.Replace(shipped, "<BLLdbname>[^<]*</BLLdbname>", "<BLLdbname>" & dbname & "</BLLdbname>"))
        ' The database must not exist yet, so its later existence can only come from the start-up.
        Assert.False(DatabaseExists(dbname))
        Using server As Process = Folder.Start(Folder.Harness, "server")
            Try
                ' Up to "serving PORT"; a message the start-up shows comes first and ends it.
                Dim seen As String = ""
                Dim line As String = ""
                Do
                    ' Each line gets up to 180 seconds. ReadLine gives Nothing at the end of
                    ' output, so the loop also stops when the harness exits, and seen keeps every
                    ' line for the failure message.
                    Dim reading = server.StandardOutput.ReadLineAsync()
                    Assert.True(reading.Wait(180000), "the start-up did not finish: " & seen)
                    line = reading.Result
                    seen &= line & " / "
                Loop Until line Is Nothing OrElse line.StartsWith("serving")
                Assert.Equal("serving " & port, line)
                ' The proxy talks over the HTTP client channel the fixture registered, to the
                ' WGSTServer object at the chosen port, so each call below runs in the harness
                ' process.
                Dim remote As GSTDALC.GetRemotClassObject = CType(Activator.GetObject(GetType(GSTDALC.GetRemotClassObject), "http://127.0.0.1:" & port & "/WGSTServer"), GSTDALC.GetRemotClassObject)
                Dim names = remote.ApplicationRegistration_DALC_GetClientName()
                Assert.NotNull(names)
                Assert.Equal(dbname, remote.GSTApplicatationClass_Getdbname())
                Assert.True(DatabaseExists(dbname), "the organisation database was not created")
                Assert.True(remote.GSTApplicatationClass_CheckOrganisationMaster(dbname))
                Assert.True(remote.GSTApplicatationClass_Checkwgstorg())
                Assert.True(File.Exists(Path.Combine(Folder.Root, "Winzdbver.dll")), "UpdateDBVersion did not run")
            Finally
                If Not server.HasExited Then
                    ' Closing standard input ends Console.In.ReadToEnd in the harness's Serve, so
                    ' it returns normally; if it hasn't ended after 10 seconds it is killed.
                    server.StandardInput.Close()
                    If Not server.WaitForExit(10000) Then server.Kill()
                End If
                ' The config is restored and the test database dropped even when an assertion
                ' failed.
                File.WriteAllText(dataConfig, shipped)
                DropDatabase(dbname)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UpdateCDkey_AsksTheLicenceServiceToMoveTheSavedApiLogin()
        ' As in the start-up test, the name is "wgstsrv_test_" and eight hex digits of a new GUID,
        ' for example wgstsrv_test_3f2a9c1b.
        Dim dbname As String = "wgstsrv_test_" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim dataConfig As String = Path.Combine(Folder.Root, "DataConfig.xml")
        Dim shipped As String = File.ReadAllText(dataConfig)
        ' The organisation database and the one GetAPILoginData reads (Database) are the test's own.
        File.WriteAllText(dataConfig, Text.RegularExpressions.Regex.Replace(shipped, "<(BLLdbname|Database)>[^<]*</", "<$1>" & dbname & "</"))
        ' The new CD key as the registration dialog saves it, in a registration folder inside the program folder (HOME "./").
        Directory.CreateDirectory(Path.Combine(Folder.Root, "MYGSTDATA"))
        File.WriteAllText(Path.Combine(Folder.Root, "MYGSTDATA", "UsrKey.ini"), "2450201~2450201~2450201")
        Try
            ' HOME "./" is relative, so it resolves against the harness's working directory,
            ' Folder.Root.
            Dim result = Folder.Run("cdkey", 180, "./")
            Assert.True(result.Exited, "the harness did not end: " & result.Output)
            ' The harness prints "UPDATECDKEY " and the message of the exception UpdateCDkey
            ' threw, so this expects UpdateCDkey to fail with that text.
            Assert.Contains("UPDATECDKEY ChangeCDKeyGST refused", result.Output)
        Finally
            File.WriteAllText(dataConfig, shipped)
            Directory.Delete(Path.Combine(Folder.Root, "MYGSTDATA"), True)
            DropDatabase(dbname)
        End Try
    End Sub

    <Fact>
    Public Sub LicenceServiceRefusal_ShowsfrmDuplicate_AndEndsTheProgram()
        Dim result = Folder.Run("refusal", 120)
        Assert.True(result.Exited, "the program did not end: " & result.Output)
        Assert.Contains("WINDOW frm_Duplicate", result.Output)
        Assert.Contains("Your License CD-Key is Invalid", result.Output)
        ' Config\RegGSTRV.enc must exist after the refused check.
        Assert.True(File.Exists(Path.Combine(Folder.Root, "Config", "RegGSTRV.enc")))
    End Sub

    <Fact>
    Public Sub CheckMultiUser_NeedsTheMarkerWithItsValue()
        Dim marker As String = Path.Combine(Folder.Root, "Config", "WINanh97gs.dll")
        ' The shipped marker text is kept so that Finally can recreate the file, which the last
        ' case deletes.
        Dim shipped As String = File.ReadAllText(marker)
        Try
            ' Each case runs in a fresh process. The shipped marker gives True, the same file
            ' holding "<UConfig>single</UConfig>" gives False, and no file gives False.
            Assert.Equal("True", Folder.Run("multiuser", 60).Output.Trim)
            File.WriteAllText(marker, "<UConfig>single</UConfig>")
            Assert.Equal("False", Folder.Run("multiuser", 60).Output.Trim)
            File.Delete(marker)
            Assert.Equal("False", Folder.Run("multiuser", 60).Output.Trim)
        Finally
            File.WriteAllText(marker, shipped)
        End Try
    End Sub

    <Fact>
    Public Sub CheckDBUpdate_ComparesTheVersions()
        Dim liveUpdate As String = Path.Combine(Folder.Root, "Config", "gstliveupdate.xml")
        Dim installed As String = Path.Combine(Folder.Root, "Winzdbver.dll")
        ' Live-update version 1.5 against installed 1.4 gives True, an equal 1.5 gives False, and
        ' a missing installed file gives True. These files are not restored afterwards.
        File.WriteAllText(liveUpdate, "<Setting><databaseversion><dbversion>1.5</dbversion></databaseversion></Setting>")
        File.WriteAllText(installed, "<dbversion>1.4</dbversion>")
        Assert.Equal("True", Folder.Run("dbupdate", 60).Output.Trim)
        File.WriteAllText(installed, "<dbversion>1.5</dbversion>")
        Assert.Equal("False", Folder.Run("dbupdate", 60).Output.Trim)
        File.Delete(installed)
        Assert.Equal("True", Folder.Run("dbupdate", 60).Output.Trim)
    End Sub

    <Fact>
    Public Sub LiveUpdateCheck_AnswersTrueForANewerVersion_FalseForTheSame()
        ' The Config\APILiveUpdate.xml the start writes against the one the live-update stand-in serves.
        Assert.Equal("True", Folder.Run("liveupdate", 60).Output.Trim)
        ' The first run leaves the downloaded copy in APItemp. Copying it over
        ' Config\APILiveUpdate.xml makes both sides equal, so the second run must answer False.
        Dim config As String = Path.Combine(Folder.Root, "Config", "APILiveUpdate.xml")
        Dim shipped As String = File.ReadAllText(config)
        Try
            File.Copy(Path.Combine(Folder.Root, "APItemp", "APILiveUpdate.xml"), config, True)
            Assert.Equal("False", Folder.Run("liveupdate", 60).Output.Trim)
        Finally
            File.WriteAllText(config, shipped)
        End Try
    End Sub

    <Fact>
    Public Sub GetPort_DefaultsTo8078_ElseTakesTheSetting()
        Dim portset As String = Path.Combine(Folder.Root, "Config", "portset.xml")
        ' Without portset.xml GetPort answers 8078; the 9123 file written next is left in place.
        File.Delete(portset)
        Assert.Equal("8078", Folder.Run("port", 60).Output.Trim)
        File.WriteAllText(portset, "<port><serverport>9123</serverport></port>")
        Assert.Equal("9123", Folder.Run("port", 60).Output.Trim)
    End Sub

    <Fact>
    Public Sub CreateFolderStructure_EmptiesTheTempFoldersOfAnEarlierRun()
        ' The file left in Temp must be gone after CreateFolderStructure, while the folder itself
        ' remains.
        Directory.CreateDirectory(Path.Combine(Folder.Root, "Temp"))
        File.WriteAllText(Path.Combine(Folder.Root, "Temp", "earlier.txt"), "left by an earlier run")
        Assert.True(Folder.Run("folders", 60).Exited)
        Assert.True(Directory.Exists(Path.Combine(Folder.Root, "Temp")))
        Assert.False(File.Exists(Path.Combine(Folder.Root, "Temp", "earlier.txt")))
    End Sub

    ''' <summary>Asks MariaDB with the user that the shipped DataConfig.xml names.</summary>
    Private Shared Function DatabaseExists(ByVal name As String) As Boolean
        ' The connection names no database, so it works before and after the test database exists,
        ' and it queries the server's list of schemas.
        Using connection As New MySql.Data.MySqlClient.MySqlConnection("server=127.0.0.1;port=3306;uid=wgst;pwd=wgst")
            connection.Open()
            Dim command As New MySql.Data.MySqlClient.MySqlCommand("SELECT COUNT(*) FROM information_schema.SCHEMATA WHERE SCHEMA_NAME = @name", connection)
            command.Parameters.AddWithValue("@name", name)
            Return CInt(command.ExecuteScalar()) > 0
        End Using
    End Function

    ''' <summary>
    ''' IF EXISTS lets the cleanup run even when the start-up never created the database.
    ''' </summary>
    Private Shared Sub DropDatabase(ByVal name As String)
        Using connection As New MySql.Data.MySqlClient.MySqlConnection("server=127.0.0.1;port=3306;uid=wgst;pwd=wgst")
            connection.Open()
            ' name is this test's own, letters, digits and "_" only.
            Call New MySql.Data.MySqlClient.MySqlCommand("DROP DATABASE IF EXISTS `" & name & "`", connection).ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Function FreePort() As Integer
        ' Binding to port 0 makes the system pick a free loopback port, which is read back from
        ' LocalEndpoint; Stop then releases it for the server to take.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Return port
    End Function
End Class
