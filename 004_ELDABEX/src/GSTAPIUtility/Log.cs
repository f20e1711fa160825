using System;
using System.IO;

namespace GSTAPIUtility
{
    /// <summary>
    /// Progress log of the signing utilities: each call appends one time-stamped line, naming the
    /// caller's GSTIN (may be empty), the message and the step, to GSTAPIUtility.log in the temp folder.
    /// </summary>
    public static class Log
    {
        private static readonly object _lock = new object();

        public static void LogData(string gstin, string message, string step)
        {
            try
            {
                string line = string.Format("{0:yyyy-MM-dd HH:mm:ss}\t{1}\t{2}\t{3}{4}", DateTime.Now, gstin, step, message, Environment.NewLine);
                lock (_lock)
                {
                    File.AppendAllText(Path.Combine(Path.GetTempPath(), "GSTAPIUtility.log"), line);
                }
            }
            catch (IOException)
            {
                // A log that cannot be written must not stop the signing.
            }
        }
    }
}
