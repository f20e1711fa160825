using System;
using System.IO;

namespace TBUtility
{
    /// <summary>Appends lines to the part's log file (TBUtility.log beside the program).</summary>
    public static class CLog
    {
        public static string LogFile
        {
            get { return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TBUtility.log"); }
        }

        /// <summary>Writes one time-stamped line; a log that cannot be written is skipped.</summary>
        public static void AppendToFile(string text)
        {
            try
            {
                File.AppendAllText(LogFile, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + " " + text + Environment.NewLine);
            }
            catch (IOException)
            {
            }
            catch (UnauthorizedAccessException)
            {
            }
        }
    }
}
