/*
 * Two string checks that accept null.
 */
using System;

namespace ELDABEX.Util
{
    /// <summary>String helpers of GSTR1A_ApiClient.</summary>
    public static class StringExtensions
    {
        public static bool IsBlankOrEmpty(this string value)
        {
            return string.IsNullOrWhiteSpace(value);
        }

        public static bool ContainsIgnoreCase(this string value, string part)
        {
            // Either string being null gives false; an empty part is found at index 0, so it
            // matches any non-null value.
            return value != null && part != null && value.IndexOf(part, StringComparison.OrdinalIgnoreCase) >= 0;
        }
    }
}
