using System.Text;

namespace GSTUtility.Library
{
    /// <summary>String helpers used by the Tally utilities.</summary>
    public static class String
    {
        /// <summary>Trims both ends; null gives "".</summary>
        public static string TrimAll(string value)
        {
            return value == null ? "" : value.Trim();
        }

        /// <summary>Keeps letters, digits and white space; every other character is dropped. Null gives "".</summary>
        public static string RemoveInvalidCharacters(string value)
        {
            if (value == null)
            {
                return "";
            }
            StringBuilder sb = new StringBuilder(value.Length);
            foreach (char c in value)
            {
                if (char.IsLetterOrDigit(c) || char.IsWhiteSpace(c))
                {
                    sb.Append(c);
                }
            }
            return sb.ToString();
        }

        /// <summary>Case-insensitive comparison; null counts as "".</summary>
        public static bool BothAreSame(string first, string second)
        {
            return string.Equals(first ?? "", second ?? "", System.StringComparison.OrdinalIgnoreCase);
        }

        public static int Length(string value)
        {
            return value == null ? 0 : value.Length;
        }

        /// <summary>Joins the parts as they are.</summary>
        public static string combine(params string[] parts)
        {
            return string.Concat(parts);
        }
    }
}
