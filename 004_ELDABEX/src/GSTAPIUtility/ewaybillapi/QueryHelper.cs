using System;
using System.Collections.Generic;
using System.Linq;
using GSTAPIUtility.ewaybillapi.Clients;

namespace GSTAPIUtility.ewaybillapi
{
    /// <summary>Builds the request addresses of the e-way bill clients.</summary>
    public static class QueryHelper
    {
        /// <summary>The path followed by the URL-encoded query of the parameters.</summary>
        public static string GetUriPath(string path, IDictionary<string, string> parameters)
        {
            string query = BuildQuery(parameters);
            if (query.Length == 0)
                return path;
            return path + (path != null && path.Contains("?") ? "&" : "?") + query;
        }

        /// <summary>The client's url, led by ewaybillConstants.base_url unless it is already absolute.</summary>
        public static string GetFullUri(eWayBillBase client)
        {
            string url = client.url ?? string.Empty;
            if (Uri.IsWellFormedUriString(url, UriKind.Absolute))
                return url;
            return string.Concat(ewaybillConstants.base_url, url);
        }

        public static string GetFullUri(string baseUrl, IDictionary<string, string> parameters)
        {
            return GetUriPath(baseUrl, parameters);
        }

        private static string BuildQuery(IDictionary<string, string> parameters)
        {
            if (parameters == null || parameters.Count == 0)
                return string.Empty;
            return string.Join("&", parameters.Select(p => Uri.EscapeDataString(p.Key) + "=" + Uri.EscapeDataString(p.Value ?? string.Empty)));
        }
    }
}
