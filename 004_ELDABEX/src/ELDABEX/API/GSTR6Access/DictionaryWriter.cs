using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Sets a request parameter, replacing an earlier value.</summary>
    internal static class DictionaryWriter
    {
        public static void Add(Dictionary<string, string> parameters, string name, string value)
        {
            parameters[name] = value;
        }
    }
}
