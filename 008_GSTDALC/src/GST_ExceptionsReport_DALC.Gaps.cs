using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_ExceptionsReport_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_ExceptionsReport_DALC
    {
        private static class gsttable
        {
            public static DataSet EmptyDataSet() { return new DataSet(); }
        }

        private static class GSTHelpler
        {
            public static Dictionary<string, string> GetIParam() { return new Dictionary<string, string>(); }
        }

        private static class BuildSqlQuery
        {
            /// <summary>Puts the procedure call, with its argument text, into the request under the procedure's name.</summary>
            public static void SetQuery(Dictionary<string, string> request, string procedureName, string arguments)
            {
                request[procedureName] = "call " + procedureName + "('" + arguments.Replace("'", "''") + "')";
            }
        }

        private static class StringHelper
        {
            public static string Join(params object[] parts)
            {
                return string.Concat(parts);
            }
        }

        private static class DataRequest
        {
            public static DataSet GetDataSet<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }
        }

        /// <summary>The report procedure's name is not part of this source.</summary>
        private static string SPName
        {
            get { throw new NotSupportedException("The report procedure name is not part of this source."); }
        }

        private static partial class LogHelper
        {
            public static void WriteInfo(WebtelException.WebtelException error, object text) { DalcLog.Info(error, text); }
            public static void WriteError(WebtelException.WebtelException error, object text) { DalcLog.Error(error, text); }
        }
    }
}
