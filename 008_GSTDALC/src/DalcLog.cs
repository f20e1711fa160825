using System;

namespace GSTDALC
{
    /// <summary>
    /// Writes the trace and error lines that the DALC classes send through their log helpers
    /// (each file names them differently) into the caller's error object. A missing error object
    /// (the DALC's own one is set only once a BaseDALC call ran) is skipped.
    /// </summary>
    internal static class DalcLog
    {
        public static void Info(WebtelException.WebtelException error, object text)
        {
            if (error != null)
                error.LogInfo(Convert.ToString(text));
        }

        public static void Error(WebtelException.WebtelException error, object text)
        {
            if (error != null)
                error.LogError(text);
        }

        public static string Format(Exception ex)
        {
            return ex == null ? string.Empty : ex.ToString();
        }
    }
}
