using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// The helpers that the report, return and registration DALC classes which call one report procedure
    /// (GST_ExceptionsReport_DALC, GST_ExpensiveWiseReport_DALC, GST_FileToken_DALC, GST_Filingdate3B_DALC,
    /// GST_GSTINStatus_DALC, GST_GSTR7AMD_DALC, GST_GSTR7_DALC, GST_GSTR8_DALC, GST_GstRegistration_DALC) call
    /// on themselves and that no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the
    /// error object's log (DalcLog).
    /// </summary>
    public abstract class ReportProcedureDALC : BaseDALC
    {
        protected ReportProcedureDALC()
        {
        }

        protected ReportProcedureDALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        protected static class gsttable
        {
            public static DataSet EmptyDataSet() { return new DataSet(); }
        }

        protected static class GSTHelpler
        {
            public static Dictionary<string, string> GetIParam() { return new Dictionary<string, string>(); }
        }

        protected static class BuildSqlQuery
        {
            /// <summary>Puts the procedure call, with its argument text, into the request under the procedure's name.</summary>
            public static void SetQuery(Dictionary<string, string> request, string procedureName, string arguments)
            {
                request[procedureName] = "call " + procedureName + "('" + arguments.Replace("'", "''") + "')";
            }
        }

        protected static class StringHelper
        {
            public static string Join(params object[] parts)
            {
                return string.Concat(parts);
            }
        }

        protected static class DataRequest
        {
            public static DataSet GetDataSet<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }

            public static bool Get<T>(BaseDALC dalc, List<string> statements, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Execute(dalc, statements, ref error);
            }
        }

        /// <summary>The report procedure's name is not part of this source.</summary>
        protected static string SPName
        {
            get { throw new NotSupportedException("The report procedure name is not part of this source."); }
        }

        protected static class LogHelper
        {
            public static void WriteInfo(WebtelException.WebtelException error, object text) { DalcLog.Info(error, text); }
            public static void WriteError(WebtelException.WebtelException error, object text) { DalcLog.Error(error, text); }
        }
    }
}
