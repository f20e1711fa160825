using System;
using ELDABEX.API;

namespace ELDABEX.Util
{
    /// <summary>String helpers of GSTR1A_ApiClient.</summary>
    public static class StringExtensions
    {
        /// <summary>The JSON made ready to send: ELDABEXCommon.RemoveJunk under the name GSTR1A_ApiClient calls.</summary>
        public static string GoAhead(this string json)
        {
            return ELDABEXCommon.RemoveJunk(json);
        }

        public static bool IsBlankOrEmpty(this string value)
        {
            return string.IsNullOrWhiteSpace(value);
        }

        public static bool ContainsIgnoreCase(this string value, string part)
        {
            return value != null && part != null && value.IndexOf(part, StringComparison.OrdinalIgnoreCase) >= 0;
        }
    }
}
