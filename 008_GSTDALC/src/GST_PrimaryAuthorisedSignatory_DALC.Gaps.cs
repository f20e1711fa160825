/*
 * Maps the helper names GST_PrimaryAuthorisedSignatory_DALC's code calls onto DalcQueryRunner for
 * statements and selects, and onto DalcLog for info and error lines. Each helper is static and
 * keeps no state, so the DALC instance is passed in explicitly.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_PrimaryAuthorisedSignatory_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_PrimaryAuthorisedSignatory_DALC
    {
        private static class utility
        {
            /// <summary>
            /// Indexer assignment: a repeated name overwrites the earlier value instead of
            /// throwing.
            /// </summary>
            public static void SetParameter(Dictionary<string, string> request, string name, string value) { request[name] = value; }
            /// <summary>
            /// Joins the parts with no separator, and a null part adds nothing. Example:
            /// bindsql("id=", 5) gives "id=5".
            /// </summary>
            public static string bindsql(params object[] parts) { return string.Concat(parts); }
            /// <summary>
            /// logerror writes at info level through DalcLog.Info, while FailureLog.log below
            /// writes at error level.
            /// </summary>
            public static void logerror(WebtelException.WebtelException error, object text) { DalcLog.Info(error, text); }
        }

        private static class FailureLog
        {
            public static void log(WebtelException.WebtelException error, object text) { DalcLog.Error(error, text); }
            public static string getexceptionstring(Exception ex) { return DalcLog.Format(ex); }
        }

        private static class StatementExecutor
        {
            public static bool Execute<T>(BaseDALC dalc, string statement, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Execute(dalc, statement, ref error);
            }
        }

        private static class QuerySelect
        {
            public static DataSet FillDataset<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new() { return DalcQueryRunner.Select(dalc, queries, ref error); }
        }
    }
}
