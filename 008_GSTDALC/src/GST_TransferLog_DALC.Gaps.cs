using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_TransferLog_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_TransferLog_DALC
    {
        private const string PARAMETER_SP_NAME = "PARAMETER_SP_NAME";
        private const string ClassName = "GST_TransferLog_DALC";

        private static class Constant
        {
            public const string Successfull = "Successfull";
        }

        private static class objGSTEntityClass
        {
            /// <summary>Calls the procedure each entry names with its parameters ("SP_MasterLog?Id=0") as a named request.</summary>
            public static DataSet GetDataSetFromTable<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
            {
                Dictionary<string, string> requests = new Dictionary<string, string>();
                foreach (DictionaryEntry entry in queries)
                    requests[Convert.ToString(entry.Key)] = "#" + Convert.ToString(entry.Value).Replace("?", "@").Replace("&", "@");
                return DalcQueryRunner.Select(dalc, requests, ref error);
            }
        }

        private static class objLogFile
        {
            public static void Log(string source, object text) { System.Diagnostics.Trace.WriteLine(source + ": " + text); }
            public static void LogError(string source, object text) { System.Diagnostics.Trace.TraceError(source + ": " + text); }
        }

        private static class objWebGSTBALLog
        {
            public static void WebGSTBALLog(Exception ex) { System.Diagnostics.Trace.TraceError(DalcLog.Format(ex)); }
        }
    }
}
