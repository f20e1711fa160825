using System;

namespace Support
{
    /// <summary>Values as text, the way the statement builders compare them: trimmed, null read as empty.</summary>
    public static class Converter
    {
        public static string Normalize(string text)
        {
            return text == null ? string.Empty : text.Trim();
        }

        public static string ToTrimmedText(object value)
        {
            return Normalize(Convert.ToString(value));
        }

        public static string ToText(object value)
        {
            return Convert.ToString(value);
        }
    }
}
