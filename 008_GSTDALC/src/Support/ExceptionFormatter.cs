using System;

namespace Support
{
    /// <summary>An exception as the text that is logged (type, message and stack).</summary>
    public static class ExceptionFormatter
    {
        public static string Format(Exception e)
        {
            return e == null ? string.Empty : e.ToString();
        }

        public static string DisplayFormattedException(Exception e)
        {
            return Format(e);
        }

        public static string Formatditstemerror(Exception e)
        {
            return Format(e);
        }
    }
}
