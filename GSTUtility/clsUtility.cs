using System;

namespace GSTUtility
{
    /// <summary>Formats database errors for the log.</summary>
    public static class clsUtility
    {
        /// <summary>The error's message, with the innermost exception's message when it differs ("" for null).</summary>
        public static string SQLError(Exception ex)
        {
            if (ex == null)
                return "";
            Exception inner = ex.GetBaseException();
            return inner == ex ? ex.Message : ex.Message + " " + inner.Message;
        }
    }
}
