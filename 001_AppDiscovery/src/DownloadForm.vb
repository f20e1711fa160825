' A download form that, on load, sets its caption, reads a stored result code from an XML file
' under the startup folder, loads extensions and then starts the bkwstart background worker.
' LoadUpdateInfo reads a version from a second XML file into AppPaths.UpdateVersion. AddStatusItem
' shows the remote version fields in lbl_Update. All three readers share state through the private
' fields and AppPaths rather than through return values.
Imports System.IO
Imports System.Net
Imports System.Xml
Imports WebtelDownload.Core.Extensions
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class DownloadForm
    Inherits System.Windows.Forms.Form

#Region "Variable"
    ''' <summary>
    ''' Each field below starts from an IntConstants lookup by integer key. Boolean flags are True
    ''' when the looked-up value is nonzero.
    ''' </summary>
    Private _itemIndex As Integer = IntConstants.GetValue(1904)
    Private _bufferSize As Integer
    Private _responseStream As Stream
    Private _fileStream As FileStream
    Private _autoStart As Boolean = IntConstants.GetValue(1908) <> 0
    Private _activeTransfers As Integer
    Private _webClient As Net.WebClient
    ''' <summary>
    ''' The buffer length comes from the lookup table, and ByteBufferFactory creates the array.
    ''' </summary>
    Private _payloadBytes() As Byte = ByteBufferFactory.Create(IntConstants.GetValue(1912))
    Private _threadLimit As Integer = IntConstants.GetValue(1916)
    Private _timeoutSeconds As Integer = IntConstants.GetValue(1920)
    Private _remoteMajorVersion As Integer = IntConstants.GetValue(1924)
    Private _remoteMinorVersion As Integer = IntConstants.GetValue(1928)
    Private _localMajorVersion As Integer = IntConstants.GetValue(1932)
    Private _localMinorVersion As Integer = IntConstants.GetValue(1936)
    Private _keepPartialFiles As Boolean = IntConstants.GetValue(1940) <> 0
    Private _verifyChecksum As Boolean = IntConstants.GetValue(1944) <> 0
    Private _showBalloonTips As Boolean = IntConstants.GetValue(1948) <> 0
    Private _minimizeToTray As Boolean = IntConstants.GetValue(1952) <> 0
    Private _closeAfterDownload As Boolean = IntConstants.GetValue(1956) <> 0
    Private _playSoundOnComplete As Boolean = IntConstants.GetValue(1960) <> 0
    Private _useProxy As Boolean = IntConstants.GetValue(1964) <> 0
    Private _logErrors As Boolean = IntConstants.GetValue(1968) <> 0
    Private _allowResume As Boolean = IntConstants.GetValue(1972) <> 0
    Private _deleteSource As Boolean = IntConstants.GetValue(1976) <> 0
    Private _sortDescending As Boolean = IntConstants.GetValue(1980) <> 0
    Private _autoUpdateCheck As Boolean = IntConstants.GetValue(1984) <> 0
    Private _confirmOverwrite As Boolean = IntConstants.GetValue(1988) <> 0
    Private _startMinimized As Boolean = IntConstants.GetValue(1992) <> 0
    Private _copySubfolders As Boolean = IntConstants.GetValue(1996) <> 0
    Private _currentItem As ListViewItem
    Private _totalFileSize As Long = IntConstants.GetValue(2000)
    Private _statusText As String = ""
    Private _extensions As List(Of IExtension)
    Private _skipExisting As Boolean = IntConstants.GetValue(2004) <> 0
    Private _forceRestart As Boolean = IntConstants.GetValue(2008) <> 0
    ''' <summary>
    ''' LoadConfigDocument sets this from XML or a fallback value. LoadUpdateInfo also overwrites it
    ''' when its read fails, so the last failing reader decides its value.
    ''' </summary>
    Private _lastResultCode As Integer = IntConstants.GetValue(2012)
#End Region

    Private _components As System.ComponentModel.IContainer
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents List_status As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents bkwstart As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbl_Update As Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PanelTop As Panel

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The order matters: the config is read before the caption is replaced, and the extension list
    ''' is created before the loader fills it. Any exception in these steps is only logged, and the
    ''' worker is started either way.
    ''' </summary>
    Private Sub HandleFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                        Handles MyBase.Load
        Try
            ' This caption is temporary and is replaced by AppPaths.Caption once the config
            ' document has been read.
            Me.Text = StringConstants.GetString(58)
            ShowCaption()
            lblInfo.Text = ""
            LoadConfigDocument()
            Me.Text = AppPaths.Caption
            _extensions = New List(Of IExtension)
            WebtelDownload.Core.Extensions.Manager.LoadAssembly(_extensions, ExtensionSettings.Extensions)
        Catch ex As Exception
            Call WriteToLog(ex.Message & StringConstants.GetString(103))
        End Try

        Call WriteToLog(StringConstants.GetString(130))
        ' RunWorkerAsync returns at once. DoEvents then lets the form paint while the worker runs.
        bkwstart.RunWorkerAsync()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' If the file is absent, _lastResultCode keeps its initial value. doc.Load sits outside the
    ''' Try, so a malformed file throws to HandleFormLoad, which logs it.
    ''' </summary>
    Private Sub LoadConfigDocument()
        If File.Exists(Application.StartupPath & StringConstants.GetString(159)) Then

            Dim doc As XmlDocument = New XmlDocument()
            doc.Load(Application.StartupPath & StringConstants.GetString(159))
            Try
                ' Only the first node matched by the XPath is used. If nothing matches, the
                ' indexer yields Nothing and reading InnerText throws. That error, or text
                ' IntConverter cannot convert, falls to the Catch.
                _lastResultCode = CInt(IntConverter.Convert(doc.SelectNodes(StringConstants.GetString(200))(0).InnerText))
            Catch ex As Exception
                _lastResultCode = IntConstants.GetValue(116)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This mirrors LoadConfigDocument for the update file. On failure it leaves
    ''' AppPaths.UpdateVersion untouched and records the fallback in _lastResultCode instead.
    ''' </summary>
    Private Sub LoadUpdateInfo()
        If File.Exists(Application.StartupPath & StringConstants.GetString(217)) Then

            Dim doc As XmlDocument = New XmlDocument()
            doc.Load(Application.StartupPath & StringConstants.GetString(217))
            Try
                AppPaths.UpdateVersion = IntConverter.Convert(doc.SelectNodes(StringConstants.GetString(266))(0).InnerText)
            Catch ex As Exception
                _lastResultCode = IntConstants.GetValue(120)
            End Try
        End If
    End Sub

    Private Sub AddStatusItem()
        lbl_Update.Visible = IntConstants.GetValue(124) <> 0
        ' The array size and every index below come from the lookup table, so the indices must
        ' stay within the size.
        Dim parts As String() = StringArrayFactory.Create(IntConstants.GetValue(128))
        parts(IntConstants.GetValue(132)) = StringConstants.GetString(283)
        ' Literal pieces from the string table alternate with the version numbers. For example, a
        ' remote major of 2 and a remote minor of 5 give the first piece, "2", the middle piece,
        ' "5" and the closing piece, in that order.
        parts(IntConstants.GetValue(136)) = _remoteMajorVersion.ToString()
        parts(IntConstants.GetValue(140)) = StringConstants.GetString(322)
        parts(IntConstants.GetValue(144)) = _remoteMinorVersion.ToString()
        parts(IntConstants.GetValue(148)) = StringConstants.GetString(325)
        lbl_Update.Text = String.Concat(parts)
        ' DoEvents makes the label change show at once.
        Application.DoEvents()
    End Sub

End Class
