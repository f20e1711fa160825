using System;

namespace GSTUtility
{
    /// <summary>Formats exceptions for the data layer's log.</summary>
    public static class UtilityMethods
    {
        /// <summary>The exception's type, message and stack trace ("" for null).</summary>
        public static string GETExceptionDetail(Exception ex)
        {
            return ex == null ? "" : ex.ToString();
        }
    }
}
