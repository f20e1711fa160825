/*
 * Each call returns a fresh, empty dictionary with case-sensitive keys, so no parameters carry
 * over between requests.
 */
using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>A new, empty parameter dictionary.</summary>
    internal static class DictionaryFactory
    {
        public static Dictionary<string, string> Create()
        {
            return new Dictionary<string, string>();
        }
    }
}
