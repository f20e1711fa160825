' Shows a small embedded web page announcing an update and keeps it current from a remote service.
' On load, OnStart reads a text file under the application folder, compares it with a resource
' value to decide visibility, and renders an HTML message that includes the saved scroll speed;
' LoadWebPage then runs doUpdate on a separate thread. doUpdate checks connectivity, calls the
' service through any configured proxy, rewrites the text file with the answer and calls OnStart
' again. The scroll speed passes between the track bar and the message through the file written by
' SaveScrollSpeed and read by GetScrollSpeed.
Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Security
Imports System.Xml
Imports System.Security.Cryptography
Imports WebControl.Flash.Utilfun
Imports System.Net.NetworkInformation


Public Class UpdateFlash
    Dim m_SelectFolder As Boolean = False

    ''' <summary>
    ''' Set by OnStart to match the visibility it gives the control; it keeps its last value when
    ''' the file is missing or blank.
    ''' </summary>
    Public WhatsNewVisiblity As Boolean = False
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Private Sub UserControl1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OnStart()
        LoadWebPage()
    End Sub
    ''' <summary>
    ''' A timeout or unreachable status gives False, and so does any exception, such as a host name
    ''' that cannot be resolved.
    ''' </summary>
    Public Function PingServerSystem() As Boolean
        Dim pings As New Ping()
        Try
            If (pings.Send(My.Resources.ProxyIP).Status = IPStatus.Success) Then
                Return True

            Else
                Return False
            End If
        Catch errs As Exception

            Return False
        End Try
    End Function
    ''' <summary>
    ''' The first file takes priority: each of its value nodes is tested by downloading a probe
    ''' through that proxy, and the first success returns True with that node's values. The second
    ''' file is read once and returns True without a test. If neither file exists, or a node's probe
    ''' fails, the ByRef values are cleared; with no successful node the result is False.
    ''' </summary>
    Public Function getproxySetting(ByVal path As String, ByRef name As String, ByRef port As Integer, ByRef uname As String, ByRef pwd As String) As Boolean
        Dim retval As Boolean = False
        Dim webxml As String = path & My.Resources.webproxy
        Dim powprofilexml As String = path & My.Resources.proxypro
        ' Every node reuses this path, so it is deleted before each attempt to keep an earlier
        ' download from counting as a success.
        Dim probeFile As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName())
        Try
            If (File.Exists(powprofilexml)) Then
                Dim moreservice As New XmlDocument
                moreservice.XmlResolver = Nothing
                moreservice.Load(powprofilexml)
                Dim mor As Object
                mor = moreservice.SelectNodes(My.Resources.ValueNode)
                For Each nodeData As XmlNode In mor
                    Try
                        ' Each field is read separately, so a missing or non-numeric element
                        ' resets only that field; for example, a node without a port gets 0 and is
                        ' skipped by the check below.
                        name = (nodeData.SelectSingleNode(My.Resources.HostNode).InnerText)
                    Catch ex As Exception

                        name = ""
                    End Try
                    Try
                        port = CInt(nodeData.SelectSingleNode(My.Resources.Portnode).InnerText)
                    Catch ex As Exception

                        port = 0
                    End Try
                    Try
                        uname = (nodeData.SelectSingleNode(My.Resources.Usernamenode).InnerText)
                    Catch ex As Exception
                        uname = ""
                    End Try
                    Try
                        pwd = (nodeData.SelectSingleNode(My.Resources.Passwordnode).InnerText)
                    Catch ex As Exception

                        pwd = ""
                    End Try


                    If Not Directory.Exists(Application.StartupPath & My.Resources.FLV) Then
                        Directory.CreateDirectory(Application.StartupPath & My.Resources.FLV)
                    End If
                    If File.Exists(probeFile) Then
                        Try

                            File.Delete(probeFile)

                        Catch ex As Exception

                        End Try
                    End If
                    Try


                        If (Trim(name).Length > 0) And (port > 0) Then
                            Dim wclt As New WebClient()
                            Dim proxxy As New WebProxy("http://" & name & ":" & port)
                            Dim crd As New NetworkCredential(uname, pwd)
                            proxxy.Credentials = crd
                            wclt.Proxy = proxxy
                            Try
                                wclt.DownloadFile(My.Resources.WebRenvoTec, probeFile)
                                wclt = Nothing
                            Catch ex As Exception

                            End Try
                        End If
                    Catch ex As Exception

                    End Try
                    If File.Exists(probeFile) Then
                        retval = True
                        File.Delete(probeFile)
                        Return retval


                    Else
                        name = ""
                        port = 0
                        uname = ""
                        pwd = ""
                    End If
                Next nodeData
            ElseIf (File.Exists(webxml)) Then
                ' These values are returned as read, and retval becomes True even with a blank
                ' host or port 0; callers check those themselves.
                Dim wblterconfig As New XmlDocument
                wblterconfig.XmlResolver = Nothing
                wblterconfig.Load(webxml)
                Try
                    name = (wblterconfig.SelectSingleNode(My.Resources.WebLterHostname).InnerText)

                Catch ex As Exception

                    name = ""
                End Try
                Try
                    port = CInt(wblterconfig.SelectSingleNode(My.Resources.WebLterPort).InnerText)

                Catch ex As Exception

                    port = 0
                End Try
                Try
                    uname = (wblterconfig.SelectSingleNode(My.Resources.WebLterUsernme).InnerText)

                Catch ex As Exception

                    uname = ""
                End Try
                Try
                    pwd = (wblterconfig.SelectSingleNode(My.Resources.WebLterPwd).InnerText)

                Catch ex As Exception

                    pwd = ""
                End Try

                retval = True

            Else
                name = ""
                port = 0
                uname = ""
                pwd = ""
            End If

        Catch ex As Exception

        End Try
        Return retval
    End Function
    ''' <summary>
    ''' Returns True at once if the ping succeeds. Otherwise it downloads the WebRenvoTec resource
    ''' to a temp file, through the proxy when getproxySetting yields a usable host and port. It
    ''' returns True only if the decoded text is longer than 668973 characters: 500000 characters
    ''' give False and 700000 give True. Every failure ends as False.
    ''' </summary>
    Public Function IsInternetAvailable1() As Boolean
        If (PingServerSystem()) Then
            Return True
        Else

            Try
                Dim proxyName As String = ""
                Dim proxyport As Integer = 0
                Dim proxyUname As String = ""
                Dim proxyPwd As String = ""
                Dim probeFile As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName())
                Dim wclt As New WebClient()
                If Not Directory.Exists(Application.StartupPath & My.Resources.FLV) Then
                    Directory.CreateDirectory(Application.StartupPath & My.Resources.FLV)
                End If
                If System.IO.File.Exists(probeFile) Then
                    Try

                        System.IO.File.Delete(probeFile)

                    Catch ex As Exception

                    End Try
                End If
                Try
                    If getproxySetting(Application.StartupPath, proxyName, proxyport, proxyUname, proxyPwd) Then
                        If (Trim(proxyName).Length > 0) And (proxyport > 0) Then
                            Dim proxxy As New WebProxy("http://" & proxyName & ":" & proxyport)
                            Dim crd As New NetworkCredential(proxyUname, proxyPwd)
                            proxxy.Credentials = crd
                            wclt.Proxy = proxxy
                        End If
                    End If
                Catch ex As Exception

                End Try
                Try

                    wclt.DownloadFile(My.Resources.WebRenvoTec, probeFile)
                    wclt = Nothing

                Catch ex As Exception

                End Try
                GC.Collect()

                If System.IO.File.Exists(probeFile) = True Then
                    Dim probeLength As Integer = System.IO.File.ReadAllText(probeFile).Length
                    Try
                        System.IO.File.Delete(probeFile)
                    Catch ex As Exception
                    End Try
                    If (probeLength > 668973) Then
                        Return True
                    Else
                        Return False
                    End If

                Else
                    Return False
                End If


            Catch ex As Exception
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns 0 when the file is missing or does not hold an integer. A parsed value below 20 is
    ''' raised to 20, so 5 gives 20 and 35 gives 35.
    ''' </summary>
    Public Function GetScrollSpeed() As Integer
        Dim scroolspeeds As Integer = 0
        Try
            If System.IO.File.Exists(Application.StartupPath & My.Resources.ScrollSpeedfile) Then

                scroolspeeds = CInt(System.IO.File.ReadAllText(Application.StartupPath & My.Resources.ScrollSpeedfile))
                If (scroolspeeds < 20) Then
                    scroolspeeds = 20
                End If
            End If
        Catch ex As Exception

        End Try
        Return scroolspeeds
    End Function

    ''' <summary>
    ''' Always returns False. A failed delete is ignored, but a failure in WriteAllText propagates
    ''' to the caller.
    ''' </summary>
    Public Function SaveScrollSpeed(ByVal Speed As Integer) As Boolean
        Try
            If System.IO.File.Exists(Application.StartupPath & My.Resources.ScrollSpeedfile) Then

                System.IO.File.Delete(Application.StartupPath & My.Resources.ScrollSpeedfile)
            End If
        Catch ex As Exception

        End Try
        System.IO.File.WriteAllText(Application.StartupPath & My.Resources.ScrollSpeedfile, Speed.ToString)
        Return False
    End Function

    ''' <summary>
    ''' Runs on the thread started by LoadWebPage. It never assigns a return value, so it yields
    ''' Nothing; ThreadStart accepts it through delegate relaxation.
    ''' </summary>
    Private Function doUpdate() As Object
        Try

            Dim subscribeUserEmail As String = ""
            Try
                If IsInternetAvailable1() Then
                    Dim tmpSer As New WebControl.com.lansavia.Service1
                    Dim header As New WebControl.com.lansavia.AuthHeader
                    header.Username = My.Resources.WebUsername
                    header.Password = My.Resources.WebPWD
                    tmpSer.AuthHeaderValue = header
                    ' The service call may wait up to 60 seconds, which also bounds how long this
                    ' foreground thread keeps the process alive.
                    tmpSer.Timeout = 60000
                    Dim WTsoftMails As WebControl.com.lansavia.Service1 = tmpSer
                    Dim proxyIP As String = ""
                    Dim proxyPort As Integer = 0
                    Dim proxyUn As String = ""
                    Dim proxyPsswrd As String = ""
                    Dim proxyName As String = ""

                    Dim ret As Boolean = getproxySetting(Application.StartupPath, proxyIP, proxyPort, proxyUn, proxyPsswrd)
                    Dim proxy As WebProxy = Nothing
                    If Trim(proxyIP).Length > 0 Then
                        Dim proxyValue As String = CStr(IIf(proxyIP.ToLower().StartsWith(My.Resources.HTTPStr), "", "http://") & proxyIP & IIf(proxyPort > 0, ":" & proxyPort.ToString(), ""))
                        proxy = New WebProxy(proxyValue, False)
                        ' Explicit credentials are used only when both the user name and the
                        ' password are non-empty; otherwise the process's default credentials go
                        ' to the proxy.
                        If proxyUn <> "" And proxyPsswrd <> "" Then
                            Dim Nc As New NetworkCredential(proxyUn, proxyPsswrd, proxyName)
                            proxy.BypassProxyOnLocal = False
                            proxy.Credentials = Nc
                        Else
                            proxy.Credentials = CredentialCache.DefaultCredentials
                        End If
                    End If
                    If Trim(proxyIP).Length > 0 Then
                        If Not proxy Is Nothing Then
                            WTsoftMails.Proxy = proxy
                        End If
                    End If

                    subscribeUserEmail = WTsoftMails.UserDetails(1)
                End If

            Catch ex As Exception
            End Try


            ' Any earlier failure, including a failed connectivity check, leaves this string
            ' empty, so the file that OnStart reads is replaced only by a non-empty answer.
            If subscribeUserEmail.Length > 0 Then
                If File.Exists(Application.StartupPath & My.Resources.WebLterFilnm) Then
                    Try
                        File.Delete(Application.StartupPath & My.Resources.WebLterFilnm)

                    Catch ex As Exception
                    End Try
                End If
                System.IO.File.WriteAllText(Application.StartupPath & My.Resources.WebLterFilnm, subscribeUserEmail)
            End If


            ' Called from the worker thread, OnStart marshals itself to the UI thread and redraws
            ' from the file just written, or from the old file.
            OnStart()

        Catch ex As Exception


        End Try

    End Function
    ''' <summary>
    ''' Controls may be touched only on the UI thread, so a call from another thread re-runs itself
    ''' synchronously through Invoke and returns. Past that check, the InvokeRequired tests inside
    ''' are false, and their Else branches set Visible directly.
    ''' </summary>
    Private Sub OnStart()
        If InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf OnStart))
            Return
        End If
        Try
            Dim filePath As String = Application.StartupPath & My.Resources.WebLterFilnm
            If File.Exists(filePath) Then
                Dim lastUpdateName As String
                lastUpdateName = System.IO.File.ReadAllText(filePath)
                ' A trimmed, case-insensitive match with the WebLterFlshversn resource hides the
                ' control, and any other text shows it; the message below is built either way.
                If LCase(Trim(lastUpdateName)) = LCase(My.Resources.WebLterFlshversn) Then
                    Me.WhatsNewVisiblity = False
                    If InvokeRequired Then
                        Me.Invoke(New MethodInvoker(AddressOf OnStart))
                    Else
                        Me.Visible = False
                    End If
                Else
                    Me.WhatsNewVisiblity = True
                    If InvokeRequired Then
                        Me.Invoke(New MethodInvoker(AddressOf OnStart))
                    Else
                        Me.Visible = True
                    End If
                End If
                ' Every occurrence of the PowerPoint_XZP resource is replaced by the stored file's
                ' full path; text that is only whitespace hides the control.
                Dim fileName As String = lastUpdateName.Replace(My.Resources.PowerPoint_XZP, Application.StartupPath & My.Resources.WebLterFilnm).Trim()

                If Trim(fileName).Length > 0 Then
                    Dim msg As String = ""
                    ' Only five of the sixteen slots are filled, and String.Concat treats the
                    ' unset entries as empty. HtmlEncode keeps service text from being parsed as
                    ' markup.
                    Dim Msglst(15) As String
                    Msglst(0) = My.Resources.Updatebegin
                    Msglst(1) = CStr(GetScrollSpeed())
                    Msglst(2) = My.Resources.WhowasUpdate
                    Msglst(3) = WebUtility.HtmlEncode(fileName)
                    Msglst(4) = My.Resources.UpdateEnd
                    msg = String.Concat(Msglst)
                    setNewUpdatelabel(msg)
                    Dim speed As Integer = GetScrollSpeed()
                    lblSpeed.Text = speed.ToString()

                    ' This is the inverse of TrackBar1_Scroll, which saves Value + 20: a stored
                    ' speed of 35 sets the bar to 15, and a missing file (speed 0) sets it to 20.
                    Me.TrackBar1.Value = Math.Abs(GetScrollSpeed() - 20)

                Else
                    If InvokeRequired Then
                        Me.Invoke(New MethodInvoker(AddressOf OnStart))
                    Else
                        Me.Visible = False
                    End If

                End If

            Else
                If InvokeRequired Then
                    Me.Invoke(New MethodInvoker(AddressOf OnStart))
                Else
                    Me.Visible = False
                End If

            End If
        Catch ex As Exception

            ' Any exception, including one from the file read or the track bar assignment, hides
            ' the control.
            If InvokeRequired Then
                Me.Invoke(New MethodInvoker(AddressOf OnStart))
            Else
                Me.Visible = False
            End If

        End Try


    End Sub

    ''' <summary>
    ''' Each call starts a new thread, so repeated calls (one per scroll event) can leave several
    ''' doUpdate runs in flight. Because IsBackground is False, the application does not exit until
    ''' they finish.
    ''' </summary>
    Public Sub LoadWebPage()
        Try
            Dim starter As New System.Threading.ThreadStart(AddressOf doUpdate)
            Dim th As New System.Threading.Thread(starter)
            th.IsBackground = False
            th.Start()

        Catch ex As Exception
            doNull(Me)
        End Try

    End Sub

    ''' <summary>
    ''' The parameter carries HTML, not a path. The browser first navigates to the WebLterPreHTMLTit
    ''' resource and blanks any current document, then DocumentText replaces the content.
    ''' </summary>
    Private Function setNewUpdatelabel(ByVal path As String) As Object
        WebBrowser1.Navigate(My.Resources.WebLterPreHTMLTit)
        Try
            If Me.WebBrowser1.Document IsNot Nothing Then
                Me.WebBrowser1.Document.Write(String.Empty)

            End If
        Catch ex As Exception
        End Try
        Me.WebBrowser1.Refresh()
        Me.WebBrowser1.DocumentText = path
        Me.WebBrowser1.ScrollBarsEnabled = False
        Return Nothing
    End Function
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        doNull(Me)
    End Sub


    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted

        If (Me.WebBrowser1.Document.Links.Count > 2) Then
            For i As Integer = 0 To (Me.WebBrowser1.Document.Links.Count - 3)
            Next
        End If
    End Sub

    Private Sub WebBrowser1_Navigating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating

    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' Saves the bar position plus 20, so the stored speed is never below 20, then restarts the
        ' refresh, which redraws the message with the new speed.
        SaveScrollSpeed(Me.TrackBar1.Value + 20)
        LoadWebPage()
    End Sub
End Class
