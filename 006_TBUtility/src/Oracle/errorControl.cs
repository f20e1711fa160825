using System;

namespace TBUtility.Oracle
{
    internal static class errorControl
    {
        /// <summary>The message of an exception and of its inner exception.</summary>
        public static string findexception(Exception ex)
        {
            if (ex == null)
            {
                return "";
            }
            return ex.InnerException == null ? ex.Message : ex.Message + " : " + ex.InnerException.Message;
        }
    }
}
