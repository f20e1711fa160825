Imports System.IO
Imports System.Net.Sockets
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Http

''' <summary>
''' Test fixture: a fresh copy of the server's program folder (010_WGSTSRV/src/bin/Debug) with
''' this test assembly beside it as harness.exe (see StartupHarness), the licence and live-update
''' stand-ins listening on 127.0.0.1:8099 and 8104 (started here when they aren't), and a remoting
''' client channel.
''' </summary>
Public Class ProgramFolder
    Implements IDisposable

    Public ReadOnly Root As String
    Public ReadOnly Harness As String = "harness.exe"
    Private ReadOnly _standIns As New List(Of Process)

    Public Class RunResult
        Public Exited As Boolean
        Public Output As String
    End Class

    Public Sub New()
        ' CodeBase, not Location: the runner may run a shadow copy of this assembly.
        Dim self As String = New Uri(GetType(ProgramFolder).Assembly.CodeBase).LocalPath
        Dim here As String = Path.GetDirectoryName(self)
        Dim repo As String = Path.GetFullPath(Path.Combine(here, "..", "..", "..", ".."))
        Dim program As String = Path.Combine(repo, "010_WGSTSRV", "src", "bin", "Debug")
        Root = Path.Combine(Path.GetTempPath(), "wgstsrv-tests-" & Guid.NewGuid.ToString("N"))
        ' The built program without what earlier runs left in its folder (logs, the installed
        ' database version, the folders the start creates), with the shipped Config.
        Directory.CreateDirectory(Root)
        For Each file As String In Directory.GetFiles(program)
            If Not file.EndsWith(".txt") AndAlso Path.GetFileName(file) <> "Winzdbver.dll" Then
                IO.File.Copy(file, Path.Combine(Root, Path.GetFileName(file)))
            End If
        Next
        Dim created() As String = {"Config", "Setting", "Settings", "Temp", "Temp1", "UploadedDocs", "WGSTTemp", "APItemp"}
        For Each folder As String In Directory.GetDirectories(program)
            If Array.IndexOf(created, Path.GetFileName(folder)) < 0 Then CopyFolder(folder, Path.Combine(Root, Path.GetFileName(folder)))
        Next
        CopyFolder(Path.Combine(repo, "010_WGSTSRV", "src", "Config"), Path.Combine(Root, "Config"))
        For Each file As String In Directory.GetFiles(here, "xunit*.dll")
            IO.File.Copy(file, Path.Combine(Root, Path.GetFileName(file)), True)
        Next
        IO.File.Copy(self, Path.Combine(Root, Harness), True)
        IO.File.Copy(Path.Combine(program, "WGSTSRV.exe.config"), Path.Combine(Root, Harness & ".config"), True)
        StartStandIn(repo, "licence", 8099)
        StartStandIn(repo, "liveupdate", 8104)
        ChannelServices.RegisterChannel(New HttpClientChannel("wgstsrv-tests", Nothing), False)
    End Sub

    Private Sub StartStandIn(ByVal repo As String, ByVal folder As String, ByVal port As Integer)
        If Listening(port) Then Return
        _standIns.Add(Process.Start(New ProcessStartInfo("python3", """" & Path.Combine(repo, "stubs", folder, "server.py") & """ " & port) With {.UseShellExecute = False}))
        Dim deadline As Date = Now.AddSeconds(10)
        While Not Listening(port) AndAlso Now < deadline
            Threading.Thread.Sleep(100)
        End While
    End Sub

    Private Shared Sub CopyFolder(ByVal source As String, ByVal target As String)
        Directory.CreateDirectory(target)
        For Each file As String In Directory.GetFiles(source)
            IO.File.Copy(file, Path.Combine(target, Path.GetFileName(file)))
        Next
        For Each folder As String In Directory.GetDirectories(source)
            CopyFolder(folder, Path.Combine(target, Path.GetFileName(folder)))
        Next
    End Sub

    Private Shared Function Listening(ByVal port As Integer) As Boolean
        Try
            Using client As New TcpClient("127.0.0.1", port)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Starts mono on a program of the folder, with the folder as working directory; home, when
    ''' given, is its HOME (the documents folder, whose first three characters root the registration folder).
    ''' </summary>
    Public Function Start(ByVal exe As String, ByVal args As String, Optional ByVal home As String = Nothing) As Process
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(Root, exe) & """ " & args)
        info.WorkingDirectory = Root
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        info.RedirectStandardOutput = True
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        If home IsNot Nothing Then info.EnvironmentVariables("HOME") = home
        Return Process.Start(info)
    End Function

    ''' <summary>Runs the harness in the given mode until it ends or the time is up.</summary>
    Public Function Run(ByVal mode As String, ByVal seconds As Integer, Optional ByVal home As String = Nothing) As RunResult
        Using proc As Process = Start(Harness, mode, home)
            Dim output = proc.StandardOutput.ReadToEndAsync()
            Dim exited As Boolean = proc.WaitForExit(seconds * 1000)
            If Not exited Then proc.Kill()
            output.Wait(5000)
            Return New RunResult With {.Exited = exited, .Output = If(output.IsCompleted, output.Result, "")}
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each standIn As Process In _standIns
            If Not standIn.HasExited Then standIn.Kill()
        Next
        Try
            Directory.Delete(Root, True)
        Catch ex As Exception
        End Try
    End Sub
End Class
