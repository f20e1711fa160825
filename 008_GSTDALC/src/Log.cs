using System;
using System.IO;

namespace GSTDALC
{
    /// <summary>
    /// The progress log of the data pushes: each call appends one time-stamped line to
    /// PushDataLog.txt in the program folder.
    /// </summary>
    public static class Log
    {
        private static readonly object _lock = new object();

        public static void getLoginLog7(string message)
        {
            try
            {
                string line = string.Format("{0:yyyy-MM-dd HH:mm:ss}\t{1}{2}", DateTime.Now, message, Environment.NewLine);
                lock (_lock)
                {
                    File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PushDataLog.txt"), line);
                }
            }
            catch (IOException)
            {
                // A log that cannot be written must not stop the push.
            }
        }
    }
}
