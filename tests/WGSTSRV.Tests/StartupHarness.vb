Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports GSTDALC
Imports GSTUtility

''' <summary>
''' Test helper: runs in a process of its own, started by the tests from a copy of the server's
''' program folder (so Application.StartupPath is that folder), and takes the server's own start
''' steps. Its first argument says which:
'''   licence  - the whole start (StartSTServer.Main) while it watches the open windows: it types a
'''              key into the registration dialog, presses OK, then closes what stays open, and
'''              prints every window and message it sees.
'''   server   - the start-up steps that follow CheckRegistration in frm_Splash.tmr_start_Tick,
'''              called one by one (the licence check itself is not called and not passed); prints
'''              "serving PORT" and serves until its standard input closes.
'''   refusal  - the licence service's check of a CD key (frm_Splash.ChkLastReg), which the start
'''              runs behind a passed licence check; the stand-in refuses every key.
'''   liveupdate - the live-update check the start runs for premium keys behind a passed licence
'''              check (BackgroundWorker1_DoWork: DownloadUpdatexml, then compareXMLAPIFiles);
'''              prints what compareXMLAPIFiles answers.
'''   cdkey    - the move of the saved API login to a new CD key (MoveApiLogin).
'''   multiuser, dbupdate, port - prints what CheckMultiUser, CheckDBUpdate or GetPort answer.
'''   folders  - the start's CreateFolderStructure.
''' </summary>
Public Module StartupHarness
    Private ReadOnly Program As Assembly = GetType(WGSTSRV.frm_Splash).Assembly
    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance

    Public Function Main(ByVal args() As String) As Integer
        Select Case args(0)
            Case "licence"
                Dim watcher As New Timer With {.Interval = 300}
                AddHandler watcher.Tick, AddressOf Watch
                watcher.Start()
                CallProgram("WGSTSRV.StartSTServer", "Main")
                Console.WriteLine("MAIN RETURNED")
            Case "server"
                Return Serve()
            Case "cdkey"
                Return MoveApiLogin()
            Case "refusal"
                ' The licence service's check that CheckRegistration starts once a licence passed.
                Dim splash As New WGSTSRV.frm_Splash
                splash.CDId = "1450201-1450201-1450201"
                splash.RegId = ""
                Dim watcher As New Timer With {.Interval = 300}
                AddHandler watcher.Tick, AddressOf Watch
                watcher.Start()
                CallOn(splash, "ChkLastReg")
                Console.WriteLine("CHECK RETURNED")
            Case "liveupdate"
                ' tmr_start_Tick writes Config\APILiveUpdate.xml (CreateConfigFile) before the check.
                CallProgram("WGSTSRV.ApplicationModule", "CreateConfigFile")
                Directory.CreateDirectory(Application.StartupPath & "\APItemp")
                Dim splash As New WGSTSRV.frm_Splash
                CallOn(splash, "DownloadUpdatexml")
                Console.WriteLine(CallOn(splash, "compareXMLAPIFiles"))
            Case "multiuser"
                Console.WriteLine(CallProgram("WGSTSRV.ApplicationModule", "CheckMultiUser"))
            Case "dbupdate"
                Console.WriteLine(CallProgram("WGSTSRV.ApplicationModule", "CheckDBUpdate"))
            Case "port"
                Console.WriteLine(CallOn(New WGSTSRV.frm_Splash, "GetPort"))
            Case "folders"
                CallProgram("WGSTSRV.ApplicationModule", "CreateFolderStructure")
        End Select
        Return 0
    End Function

    Private Function CallProgram(ByVal typeName As String, ByVal method As String, ParamArray args() As Object) As Object
        Return Program.GetType(typeName, True).GetMethod(method, Flags).Invoke(Nothing, args)
    End Function

    Private Function CallOn(ByVal target As Object, ByVal method As String, ParamArray args() As Object) As Object
        Return target.GetType.GetMethod(method, Flags).Invoke(target, args)
    End Function

    Private Function Serve() As Integer
        Dim splash As New WGSTSRV.frm_Splash
        Dim watcher As New Timer With {.Interval = 300}
        AddHandler watcher.Tick, AddressOf Watch
        watcher.Start()
        ' tmr_start_Tick's steps after CheckRegistration, in its order.
        CallProgram("WGSTSRV.ApplicationModule", "DeleteShortCut")
        Try
            CallProgram("WGSTSRV.ApplicationModule", "CreateConfigFile")
        Catch ex As Exception
        End Try
        Try
            CallProgram("WGSTSRV.ApplicationModule", "MoveFiles")
        Catch ex As Exception
        End Try
        If Not StartDatabases(splash) Then Return 1
        If CBool(CallProgram("WGSTSRV.ApplicationModule", "CheckDBUpdate")) Then
            Dim GSTApplication As New GSTBLL.GSTApplicatationClass
            If GSTApplication.UpdateDatabase() Then
                CallProgram("WGSTSRV.ApplicationModule", "UpdateDBVersion")
            End If
            GSTApplication.Dispose()
        End If
        CallOn(splash, "SetMasterLavelAndType")
        Dim port As Integer = CInt(CallOn(splash, "GetPort"))
        If Not CBool(CallOn(splash, "ActivateServer", port)) Then Return 1
        Console.WriteLine("serving " & port)
        Console.In.ReadToEnd()
        Return 0
    End Function

    ''' <summary>tmr_start_Tick's database steps: the type, read from Config\DatabaseConfig.xml as it reads it, then the organisation.</summary>
    Private Function StartDatabases(ByVal splash As WGSTSRV.frm_Splash) As Boolean
        Dim config As New XmlDocument
        config.Load(Application.StartupPath & "\Config\DatabaseConfig.xml")
        If config.SelectSingleNode("DatabaseConfig/DatabaseType").InnerText <> "2" Then
            Console.WriteLine("not MySQL")
            Return False
        End If
        Call New GetRemotClassObject().ApplicationRegistration_DALC_SetDBType(DatabaseType.MySql)
        splash.ServerName = config.SelectSingleNode("DatabaseConfig/MYSQLString/SystemIp").InnerText
        CallOn(splash, "CheckMySQLDatabase")
        CallProgram("WGSTSRV.ApplicationModule", "CheckOrganisation")
        Return True
    End Function

    ''' <summary>
    ''' UpdateCDkey as the Register menu runs it once a 2018 activation passed: the API login saved
    ''' under the earlier CD key 1450201 is to move to the CD key now saved. Prints how it ended.
    ''' </summary>
    Private Function MoveApiLogin() As Integer
        Dim splash As New WGSTSRV.frm_Splash
        If Not StartDatabases(splash) Then Return 1
        Dim remote As New GetRemotClassObject
        Using connection As New MySql.Data.MySqlClient.MySqlConnection(remote.GetMySqlConnectionString())
            connection.Open()
            Call New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO Gst_ApiLoginMaster (ID, Userid, Password, FlagC1) VALUES (1, 'user', 'pwd', '1450201')", connection).ExecuteNonQuery()
        End Using
        Program.GetType("WGSTSRV.mdlGlbVariables", True).GetField("IsActivate_2018", Flags).SetValue(Nothing, True)
        Try
            CallOn(splash, "UpdateCDkey", "1450201")
            Console.WriteLine("UPDATECDKEY RETURNED")
        Catch ex As TargetInvocationException
            Console.WriteLine("UPDATECDKEY " & ex.InnerException.Message)
        End Try
        Return 0
    End Function

    Private Function LabelTexts(ByVal parent As Control) As String
        Dim text As String = ""
        For Each child As Control In parent.Controls
            If TypeOf child Is Label Then text &= " " & child.Text
            text &= LabelTexts(child)
        Next
        Return text
    End Function

    Private ReadOnly Seen As New HashSet(Of Form)
    Private _typed As Boolean

    ''' <summary>
    ''' Prints each window once; closes messages; types a key into the registration dialog and
    ''' presses OK, and closes the dialog when it is still open after that.
    ''' </summary>
    Private Sub Watch(ByVal sender As Object, ByVal e As EventArgs)
        Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList
        For Each frm As Form In open
            If Seen.Add(frm) Then
                Dim text As String = ""
                Dim field As FieldInfo = frm.GetType.GetField("msgbox_text", Flags)
                If field IsNot Nothing Then text = CStr(field.GetValue(frm))
                text &= LabelTexts(frm)
                Console.WriteLine("WINDOW " & frm.GetType.Name & " | " & frm.Text & " | " & text.Replace(vbCr, " ").Replace(vbLf, " "))
                Console.Out.Flush()
            End If
        Next
        Dim messages As List(Of Form) = open.FindAll(Function(f) f.GetType.Name = "MessageBoxForm")
        If messages.Count > 0 Then
            For Each msg As Form In messages
                msg.BeginInvoke(New MethodInvoker(AddressOf msg.Close))
            Next
            Exit Sub
        End If
        For Each frm As Form In open.FindAll(Function(f) f.GetType.Name = "frm_RegistrationMU" AndAlso f.Visible)
            If Not _typed Then
                _typed = True
                For Each box As String In {"txt_CDKey1", "txt_CDKey2", "txt_CDKey3", "txt_ACT1", "txt_ACT2", "txt_ACT3"}
                    For Each found As Control In frm.Controls.Find(box, True)
                        found.Text = "1450201"
                    Next
                Next
                Console.WriteLine("TYPED")
                Dim ok As Button = CType(frm.Controls.Find("btn_OK", True)(0), Button)
                frm.BeginInvoke(New MethodInvoker(AddressOf ok.PerformClick))
            Else
                Console.WriteLine("CLOSING " & frm.GetType.Name)
                frm.BeginInvoke(New MethodInvoker(AddressOf frm.Close))
            End If
            Console.Out.Flush()
        Next
    End Sub
End Module
