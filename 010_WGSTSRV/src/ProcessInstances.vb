Imports System.IO

''' <summary>
''' The processes of this machine that run this program. Under Mono another process's name is the
''' runtime's ("mono-sgen"), not the program's, so Process.GetProcessesByName finds the current
''' process only; there the runtime's processes whose command line runs this program's .exe count
''' too (not a shell or a wrapper that only names the file).
''' </summary>
Module ProcessInstances
    Public Function GetProgramProcesses() As Process()
        Dim current As Process = Process.GetCurrentProcess
        Dim found As New List(Of Process)(Process.GetProcessesByName(current.ProcessName))
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso Directory.Exists("/proc") Then
            Dim program As String = current.ProcessName & ".exe"
            Dim runtime As String = Path.GetFileNameWithoutExtension(current.MainModule.FileName)
            For Each proc As Process In Process.GetProcesses
                If proc.Id = current.Id OrElse found.Exists(Function(p) p.Id = proc.Id) Then Continue For
                Try
                    If proc.ProcessName <> runtime Then Continue For
                    Dim args() As String = File.ReadAllText("/proc/" & proc.Id & "/cmdline").Split(ChrW(0))
                    If Array.Exists(args, Function(a) String.Equals(Path.GetFileName(a), program, StringComparison.OrdinalIgnoreCase)) Then
                        found.Add(proc)
                    End If
                Catch ex As Exception
                End Try
            Next
        End If
        Return found.ToArray
    End Function
End Module
