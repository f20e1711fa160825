using System;
using System.Globalization;
using System.Security;
using System.Text;

namespace TBUtility.Tally
{
    /// <summary>Conversions the import classes call on values and texts.</summary>
    internal static class Extensions
    {
        /// <summary>The value as text (null and DBNull give "").</summary>
        public static string Str(this object value)
        {
            return value == null || value is DBNull ? "" : Convert.ToString(value);
        }

        /// <summary>The amount in the text; 0 when the text holds none.</summary>
        public static decimal GetDecimal(this string value)
        {
            decimal result;
            return decimal.TryParse((value ?? "").Trim(), NumberStyles.Number, CultureInfo.InvariantCulture, out result) ? result : 0m;
        }

        /// <summary>The text with every oldValue replaced by newValue.</summary>
        public static string GetString(this string value, string oldValue, string newValue)
        {
            return (value ?? "").Replace(oldValue, newValue);
        }

        /// <summary>Same as GetDecimal: 0 for a text that holds no amount.</summary>
        public static decimal To0Decimal(this string value)
        {
            return GetDecimal(value);
        }

        /// <summary>The text with letters, digits and spaces only.</summary>
        public static string RemoveSpecialCharacters(this string value)
        {
            StringBuilder sb = new StringBuilder();
            foreach (char c in value ?? "")
            {
                if (char.IsLetterOrDigit(c) || c == ' ')
                {
                    sb.Append(c);
                }
            }
            return sb.ToString();
        }

        /// <summary>A Tally date (yyyyMMdd) or any date the current culture reads.</summary>
        public static DateTime ConvertToDateTime(this string value)
        {
            DateTime result;
            string text = (value ?? "").Trim();
            if (DateTime.TryParseExact(text, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out result))
            {
                return result;
            }
            return Convert.ToDateTime(text);
        }

        /// <summary>The exception as a small XML element: type, message and stack.</summary>
        public static string ToXmlString(this Exception ex)
        {
            if (ex == null)
            {
                return "";
            }
            return "<Exception type=\"" + SecurityElement.Escape(ex.GetType().FullName) + "\"><Message>" + SecurityElement.Escape(ex.Message)
                + "</Message><StackTrace>" + SecurityElement.Escape(ex.StackTrace ?? "") + "</StackTrace></Exception>";
        }
    }
}
