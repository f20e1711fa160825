using System;

namespace TBUtility
{
    public static class CommonFunctions
    {
        /// <summary>The message of an exception and of its innermost cause.</summary>
        public static string GetExceptionMessage(Exception ex)
        {
            if (ex == null)
            {
                return "";
            }
            Exception inner = ex.GetBaseException();
            return ReferenceEquals(inner, ex) ? ex.Message : ex.Message + " " + inner.Message;
        }
    }
}
