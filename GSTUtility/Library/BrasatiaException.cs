using System;

namespace GSTUtility.Library
{
    public static class BrasatiaException
    {
        /// <summary>One-line description of an exception for a log file: type, message and the innermost cause.</summary>
        public static string ErrorDetailsForLog(Exception ex)
        {
            if (ex == null)
            {
                return "";
            }
            Exception inner = ex;
            while (inner.InnerException != null)
            {
                inner = inner.InnerException;
            }
            string text = ex.GetType().Name + ": " + ex.Message;
            if (!ReferenceEquals(inner, ex))
            {
                text += " <- " + inner.GetType().Name + ": " + inner.Message;
            }
            return text;
        }
    }
}
