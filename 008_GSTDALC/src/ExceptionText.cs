using System;

namespace GSTDALC
{
    /// <summary>An exception as the text the DALC logs write (type, message and stack).</summary>
    internal static class ExceptionText
    {
        public static string ToCustomString(this Exception ex)
        {
            return ex == null ? string.Empty : ex.ToString();
        }
    }
}
