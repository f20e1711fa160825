using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What gst_jobwork_to_mfgmaster_DALC calls on itself and on helpers no file of this part holds:
    /// the parameter collection, the query runner (joined to BaseDALC through DalcQueryRunner) and
    /// the error log (joined to the error object through DalcLog).
    /// </summary>
    public partial class gst_jobwork_to_mfgmaster_DALC
    {
        /// <summary>The key under which the reads put their filter clause.</summary>
        private const string SelectClauseKey = "SelQry";

        /// <summary>
        /// The select that a "SelQry" filter clause (" and ... order by ...") completes: job-work
        /// returns stand in the invoice master, the table DeleteInvoice removes them from.
        /// </summary>
        private const string SelectBase = "SELECT * FROM gst_invoice_master WHERE 1=1";

        private Dictionary<string, string> GetParameters()
        {
            return new Dictionary<string, string>();
        }

        private static class OBJWEBTEL
        {
            public static DataSet ExecuteDataSet<T>(BaseDALC dalc, IDictionary parameters, ref T error) where T : WebtelException.WebtelException, new()
            {
                Dictionary<string, string> queries = new Dictionary<string, string>();
                foreach (DictionaryEntry entry in parameters)
                {
                    string key = Convert.ToString(entry.Key);
                    string value = Convert.ToString(entry.Value);
                    queries[key] = key == SelectClauseKey ? SelectBase + value : value;
                }
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }

            public static bool ExecuteNonQuery<T>(BaseDALC dalc, string statement, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Execute(dalc, statement, ref error);
            }
        }

        private static class ErrorHandlers
        {
            public static string GetWebtelExceptionFromExceptionObject(Exception ex)
            {
                return DalcLog.Format(ex);
            }

            public static void saveError(WebtelException.WebtelException error, string text)
            {
                DalcLog.Error(error, text);
            }
        }
    }
}
