using System;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Threading;

namespace GSTBLL.Tests
{
    /// <summary>
    /// Test helper: runs ServerHost (this test assembly started as a program) as a separate
    /// process serving GetRemotClassObject on the port the client side reads, and stops it again.
    /// </summary>
    public sealed class ServerProcess : IDisposable
    {
        /// <summary>The server program's default port (no Config\portset.xml beside the test runner).</summary>
        public const int Port = 8078;

        readonly Process process;

        public ServerProcess()
        {
            string exe = new Uri(typeof(ServerHost).Assembly.CodeBase).LocalPath;
            ProcessStartInfo start = new ProcessStartInfo("mono", "\"" + exe + "\" " + Port);
            start.WorkingDirectory = Path.GetDirectoryName(exe);
            start.UseShellExecute = false;
            start.RedirectStandardInput = true;
            start.RedirectStandardOutput = true;
            start.EnvironmentVariables["MONO_IOMAP"] = "all";
            process = Process.Start(start);
            string line = ReadLineWithin(TimeSpan.FromSeconds(60));
            if (line != "ready")
            {
                Dispose();
                throw new InvalidOperationException("the server process did not start: " + line);
            }
        }

        string ReadLineWithin(TimeSpan timeout)
        {
            string line = null;
            Thread reader = new Thread(() => line = process.StandardOutput.ReadLine());
            reader.IsBackground = true;
            reader.Start();
            reader.Join(timeout);
            return line;
        }

        public void Dispose()
        {
            try
            {
                process.StandardInput.Close();
                if (!process.WaitForExit(10000))
                    process.Kill();
            }
            catch (InvalidOperationException)
            {
            }
            process.Dispose();
        }
    }
}
