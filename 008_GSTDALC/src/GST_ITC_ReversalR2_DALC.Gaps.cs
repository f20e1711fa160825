/*
 * Supplies small helpers the ITC reversal R2 code calls. They include an empty parameter table, an
 * empty DataSet, a query runner bound to this instance, message keys and logging forwards. Both
 * query-text getters throw NotSupportedException on every read.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_ITC_ReversalR2_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_ITC_ReversalR2_DALC
    {
        /// <summary>
        /// Each call returns a new empty dictionary, so a caller can fill it without sharing it
        /// with anyone.
        /// </summary>
        private static Dictionary<string, string> GetModeParameterTable()
        {
            return new Dictionary<string, string>();
        }

        private static class Utility
        {
            /// <summary>
            /// The DataSet holds no tables, so indexing Tables[0] on it throws.
            /// </summary>
            public static DataSet GetEmptyDataSet() { return new DataSet(); }
        }

        /// <summary>
        /// The instance passes itself as the DALC, and the error object goes by ref, so Select's
        /// replacement reaches the caller.
        /// </summary>
        private DataSet RetrieveData<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Select(this, queries, ref error);
        }

        private static class ApplicationMsg
        {
            /// <summary>
            /// Each message constant holds its own name as its value.
            /// </summary>
            public const string msgSuccess = "msgSuccess";
            public const string msgFailed = "msgFailed";
        }

        private static class ConstantLib
        {
            public static void exceptionLog(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        private static class ExceptioFlow
        {
            public static string DALCException(Exception ex) { return DalcLog.Format(ex); }
        }

        private static class GSTConstants
        {
            public const string ITCREVERSALR2_TBL = "ITCREVERSALR2_TBL";
            /// <summary>
            /// The trailing space keeps any text appended after the marker apart from it, for
            /// example "FUN_STRT GetData".
            /// </summary>
            public const string FUN_STRT = "FUN_STRT ";
            public const string FUN_ERR = "FUN_ERR ";

            /// <summary>The reversal query text is not part of this source.</summary>
            public static string GST_ITCREVERSALR2_TN { get { throw new NotSupportedException("The ITC reversal R2 SQL is not part of this source."); } }
        }

        private static class DALConstants
        {
            /// <summary>
            /// Reading this property throws NotSupportedException, so any statement built from it
            /// fails at that read.
            /// </summary>
            public static string TABLE_PKCOND_PARM { get { throw new NotSupportedException("The ITC reversal R2 SQL is not part of this source."); } }
        }
    }
}
