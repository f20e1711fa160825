using System.Collections.Generic;

namespace ELDABEX.Util
{
    /// <summary>Dictionary helper of GSTR1A_ApiClient: sets a request parameter, replacing an earlier value.</summary>
    public static class DictionaryExtensions
    {
        public static void AddValue(this Dictionary<string, string> parameters, string name, string value)
        {
            parameters[name] = value;
        }
    }
}
