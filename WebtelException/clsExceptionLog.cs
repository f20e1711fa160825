using System;

namespace WebtelException
{
    /// <summary>Formats a caught exception as the line written to a carrier's log.</summary>
    public static class clsExceptionLog
    {
        /// <summary>The exception's type, message and stack trace ("" for null).</summary>
        public static string GetLog(Exception ex)
        {
            return ex == null ? "" : ex.ToString();
        }
    }
}
