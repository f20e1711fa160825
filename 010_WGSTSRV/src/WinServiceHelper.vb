Imports System.IO

''' <summary>
''' Asks this machine about a system service. There is no Windows service manager here: a service
''' is an init script (/etc/init.d) or a systemd unit, queried and started through the `service`
''' command. The program's own MySQL service ("BrasatiaGST", which the Windows setup installs) is
''' Debian's MariaDB server here, so that name stands for the "mariadb" service.
''' </summary>
Public Class WinServiceHelper
    Private Shared ReadOnly LocalNames As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"BrasatiaGST", "mariadb"}}

    Private ReadOnly _serviceName As String
    Private ReadOnly _machine As String

    Public Sub New(ByVal serviceName As String, ByVal machine As String)
        _machine = machine
        If Not LocalNames.TryGetValue(serviceName, _serviceName) Then _serviceName = serviceName
    End Sub

    Private ReadOnly Property IsThisMachine() As Boolean
        Get
            Dim m As String = _machine.Trim.ToLower
            Return m = "localhost" Or m = "." Or m = "127.0.0.1" Or m = Environment.MachineName.ToLower
        End Get
    End Property

    ''' <summary>
    ''' Installed when this machine has an init script or a systemd unit of that name; another
    ''' machine's services can't be asked from here, so they count as not installed.
    ''' </summary>
    Public Function CheckServiceExist() As ServiceStatus
        If IsThisMachine AndAlso _serviceName.IndexOfAny(Path.GetInvalidFileNameChars) < 0 AndAlso _serviceName.IndexOf(" "c) < 0 Then
            For Each unitFile As String In {"/etc/init.d/" & _serviceName, "/lib/systemd/system/" & _serviceName & ".service", "/etc/systemd/system/" & _serviceName & ".service"}
                If File.Exists(unitFile) Then Return ServiceStatus.Installed
            Next
        End If
        Return ServiceStatus.NotInstalled
    End Function

    ''' <summary>True when `service NAME status` reports the service running.</summary>
    Public Function CheckServiceRuning() As Boolean
        If CheckServiceExist() <> ServiceStatus.Installed Then Return False
        Return RunService("status") = 0
    End Function

    Public Sub RunWndService()
        If CheckServiceExist() = ServiceStatus.Installed Then RunService("start")
    End Sub

    Public Sub StopWndService()
        If CheckServiceExist() = ServiceStatus.Installed Then RunService("stop")
    End Sub

    ''' <summary>
    ''' Windows lets a service interact with the desktop through WMI; services here have no such
    ''' setting.
    ''' </summary>
    Public Shared Sub InteractWithDesktop_ServiceWMI(ByVal serviceName As String)
        Throw New PlatformNotSupportedException("Services on this machine have no desktop interaction setting: " & serviceName)
    End Sub

    Private Function RunService(ByVal command As String) As Integer
        Try
            Dim info As New ProcessStartInfo("service", _serviceName & " " & command)
            info.UseShellExecute = False
            info.RedirectStandardOutput = True
            info.RedirectStandardError = True
            Using proc As Process = Process.Start(info)
                proc.StandardOutput.ReadToEnd()
                proc.StandardError.ReadToEnd()
                If Not proc.WaitForExit(60000) Then Return -1
                Return proc.ExitCode
            End Using
        Catch ex As Exception
            WriteErrorLog("WinServiceHelper " & _serviceName & " " & command & ": " & ex.Message)
            Return -1
        End Try
    End Function
End Class
