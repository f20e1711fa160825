using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_AdvanceAdjustmentR2_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_AdvanceAdjustmentR2_DALC
    {
        private static class QueryDictionaryYearmonthdetail
        {
            public const string queryYearmonthdetailsearch = "queryYearmonthdetailsearch";
            public const string queryYearmonthdetailsearch1 = "queryYearmonthdetailsearch1";
            public const string queryYearmonthdetailsearch123 = "queryYearmonthdetailsearch123";
            public const string queryYearmonthdetailsearch21 = "queryYearmonthdetailsearch21";
            public const string queryYearmonthdetailsearch213 = "queryYearmonthdetailsearch213";
        }

        private static void BSLog(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }

        /// <summary>The trace texts, each its own key.</summary>
        private static class LogFile
        {
            public static readonly MessageTexts Messages = new MessageTexts();
        }

        private sealed class MessageTexts
        {
            public string this[string key] { get { return key; } }
        }

        private static class Log
        {
            public static void LogError(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        private static class Exceptions
        {
            public static string LogException(Exception ex) { return DalcLog.Format(ex); }
        }
    }
}
