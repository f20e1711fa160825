using System.Collections.Generic;
using System.Text;

namespace GSTDALC
{
    /// <summary>
    /// The Add form GST_EwayBillBulkMaster_DALC uses on its query collection: a query key, the
    /// stored query's name and its parameters as name/value pairs. The entry goes under the
    /// query's name, its value being the name with the parameters ("Name?ASSN=1&amp;PRMIS=2").
    /// </summary>
    internal static class QueryDictionaryExtensions
    {
        public static void Add(this Dictionary<string, string> queries, string queryKey, string queryName, params object[] parameters)
        {
            StringBuilder text = new StringBuilder(queryName);
            for (int i = 0; i + 1 < parameters.Length; i += 2)
            {
                text.Append(i == 0 ? "?" : "&");
                text.Append(parameters[i]).Append('=').Append(parameters[i + 1]);
            }
            queries[queryName] = text.ToString();
        }
    }
}
