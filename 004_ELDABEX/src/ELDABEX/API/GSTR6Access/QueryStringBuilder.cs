using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Sets the query of a client's next call; returns its address.</summary>
    internal static class QueryStringBuilder
    {
        public static string Build(ELDABEXApiClientBase client, Dictionary<string, string> parameters)
        {
            return client.GetURL(parameters);
        }
    }
}
