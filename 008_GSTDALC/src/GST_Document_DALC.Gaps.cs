using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_Document_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_Document_DALC
    {
        private static DataSet EmptyDataSet()
        {
            return new DataSet();
        }

        private enum EntityType
        {
            GstDocument
        }

        private static class DALCHelper
        {
            public static Dictionary<string, string> InitializeConditionDictionary() { return new Dictionary<string, string>(); }

            /// <summary>The table an entity is kept in.</summary>
            public static string GetTableAlias(EntityType type)
            {
                return "gst_document";
            }
        }

        private static class GSTConstants
        {
            public const string S_ENTRY = "S_ENTRY";
            public const string S_SUCCESS = "S_SUCCESS";
            public const string S_FAILURE = "S_FAILURE";
        }

        private static class ComUtility
        {
            public static void HandleGenericExceptionDAL(Exception ex) { System.Diagnostics.Trace.TraceError(DalcLog.Format(ex)); }
        }

        private static class DataSetQuery
        {
            public static DataSet ExecuteDataSet<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new() { return DalcQueryRunner.Select(dalc, queries, ref error); }
        }

        private static partial class WebTelLogger
        {
            public static void Log(WebtelException.WebtelException error, object text) { DalcLog.Info(error, text); }
        }
    }
}
