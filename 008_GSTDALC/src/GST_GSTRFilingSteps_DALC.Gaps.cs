using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_GSTRFilingSteps_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_GSTRFilingSteps_DALC
    {
        /// <summary>The table its selections read (the one its statements name).</summary>
        protected internal override string TableName { get { return "TblGSTRFilingSteps"; } }

        private Dictionary<string, string> GetSetDictionary()
        {
            return new Dictionary<string, string>();
        }

        private readonly DataAccessModule ObjBaseModule = new DataAccessModule();

        private sealed class DataAccessModule
        {
            public DataSet GetData<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }
        }

        /// <summary>The kind of statement the filing-steps request asks for (sent as intKey).</summary>
        private enum DMLType
        {
            Insert = 1,
            Update = 2,
            Delete = 3,
            Data_Select = 4
        }

        private static partial class ObjLogger
        {
            public static void LogTraceInfo(WebtelException.WebtelException error, object text) { DalcLog.Info(error, text); }
            public static void LogBaseError(WebtelException.WebtelException error, object text) { DalcLog.Error(error, text); }
        }

        private static class SUtils
        {
            public static string GetErrorInfo(Exception ex) { return DalcLog.Format(ex); }
        }
    }
}
