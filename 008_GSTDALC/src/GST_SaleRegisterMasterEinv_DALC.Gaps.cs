/*
 * Supplies helper names for GST_SaleRegisterMasterEinv_DALC. Its dataset calls go to
 * DalcQueryRunner.Select, and its log and message helpers go to DalcLog's Info, Error and Format.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_SaleRegisterMasterEinv_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_SaleRegisterMasterEinv_DALC
    {
        /// <summary>
        /// A new Runner is built on every access; it holds no state, so nothing carries over
        /// between calls.
        /// </summary>
        private Runner objBaseDALC { get { return new Runner(); } }

        private sealed class Runner
        {
            /// <summary>
            /// The queries run for the dalc argument, not for the Runner, and any error is recorded
            /// in error by reference.
            /// </summary>
            public DataSet GetDataSet<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }
        }

        /// <summary>
        /// Records text through DalcLog.Info against the given error object.
        /// </summary>
        private static void WriteInDB(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }

        private static class Constants
        {
            public static class constants
            {
                /// <summary>
                /// Each of these constants holds its own name as its value.
                /// </summary>
                public const string strErr0001 = "strErr0001";
                public const string strErr0002 = "strErr0002";
            }
        }

        private static class objGSTApplicatationClass
        {
            public static class Logger
            {
                /// <summary>
                /// Sends text to DalcLog.Error against the given error object.
                /// </summary>
                public static void writeLine(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
            }
        }

        private static class ExceptionDetail
        {
            /// <summary>
            /// Turns an exception into text with DalcLog.Format.
            /// </summary>
            public static string getString(Exception ex) { return DalcLog.Format(ex); }
        }
    }
}
