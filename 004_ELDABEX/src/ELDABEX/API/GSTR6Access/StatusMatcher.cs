using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Whether two status codes are the same.</summary>
    internal static class StatusMatcher
    {
        public static bool Matches(string value, string expected)
        {
            return string.Equals(value, expected);
        }
    }
}
