/*
 * Supplies GST_PremiseMaster_DALC with the constants, query helper, batch executor and log helpers
 * its query code calls. Every query goes to DalcQueryRunner with this DALC passed along, and every
 * log line goes through DalcLog into the error object. Data reads go from
 * objSqlHelper.ExecuteDataset to DalcQueryRunner.Select, and statement batches go from
 * ExecuteNonQuerySqlStrings to DalcQueryRunner.Execute. Both return errors through an out
 * parameter, so each call starts a new error object rather than adding to one the caller already
 * holds.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_PremiseMaster_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_PremiseMaster_DALC
    {
        /// <summary>Trace and message texts are their own names; the SQL texts are not part of this source.</summary>
        private static class Constants
        {
            /// <summary>
            /// EXCEPTION and METHOD_END are compile-time constants whose values equal their names,
            /// so the logged text is exactly the identifier. Changing a value changes logged output
            /// without any compile error at call sites.
            /// </summary>
            public const string EXCEPTION = "EXCEPTION";
            /// <summary>
            /// Here GST_APPLICATION_TYPE_STANDALONE and its webservice partner are get-only string
            /// properties, while GSTAPPConstants holds same-named DatabaseType constants. The class
            /// qualifier therefore decides whether code gets a string or an enum value. The same
            /// holds for MSSQL and MYSQL.
            /// </summary>
            public static string GST_APPLICATION_TYPE_STANDALONE { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_APPLICATION_TYPE_WEBSERVICE { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            /// <summary>
            /// The three AlreadyInUse keys are const strings, unlike the get-only properties in
            /// this class. A const value is copied into each call site at compile time.
            /// </summary>
            public const string GST_AlreadyInUse_Asessee = "GST_AlreadyInUse_Asessee";
            public const string GST_AlreadyInUse_Invoice = "GST_AlreadyInUse_Invoice";
            public const string GST_AlreadyInUse_Premise = "GST_AlreadyInUse_Premise";
            public static string GST_ST_Assessee_select_countby { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_Callcommon_selectpremiseduringversion { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_Callcommon_selectpremiseduringversion_webenable { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_Common_selectallpremise { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_Common_selectallpremise_auditor { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_Common_selectallpremise_byassesseeid { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_Common_selectcount_allpremise_auditor { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_Common_selectdistinctpremise { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_Common_selectdistinctpremiseforview { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_Common_selectdistinctpremiseforview_auditor { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_DataService_MailMaster_delete { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_DataService_MailMaster_delete_gstin { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_DataService_MailMaster_insert { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_Invoice_select_countby_BusVerticalCode { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_PremiseMaster_select { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_PremiseMaster_select_countby_BusVerticalCode { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_PremiseMaster_select_getByBusVirticalCode { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_PremiseMaster_select_getassignpremise { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_PremiseMaster_select_getbyGSTIN { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_PremiseMaster_select_maildata { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_PremiseMaster_select_maildatabygstin { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_VersionChecking_Count_PremiseMasterTable { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_VersionChecking_Count_StateMaster_Table { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_Select_IDT1_YearlyData_new_Cr { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_isGstinBlankMoreThenOneSameState { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_isGstinexit { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_isGstinexit_where { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public const string METHOD_END = "METHOD_END";
            public static string MSSQL { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string MYSQL { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string database_GSTPremiseMaster_Update_APIFalgs { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string database_GSTPremiseMaster_Update_DelFalg { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
        }

        /// <summary>The application kinds (standalone on MySQL, web service on SQL Server) and the version-check SQL.</summary>
        private static class GSTAPPConstants
        {
            /// <summary>
            /// Standalone maps to MySql and web service to MsSql. Example:
            /// GSTAPPConstants.GST_APPLICATION_TYPE_STANDALONE == GSTAPPConstants.MYSQL is true,
            /// because both are DatabaseType.MySql.
            /// </summary>
            public const GSTUtility.DatabaseType GST_APPLICATION_TYPE_STANDALONE = GSTUtility.DatabaseType.MySql;
            public const GSTUtility.DatabaseType GST_APPLICATION_TYPE_WEBSERVICE = GSTUtility.DatabaseType.MsSql;
            public static string GST_ST_VersionChecking_Count_PremiseMasterTable { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            public static string GST_ST_VersionChecking_Count_StateMaster_Table { get { throw new NotSupportedException("The premise-master SQL text is not part of this source."); } }
            /// <summary>
            /// MSSQL and MYSQL repeat the two values above. A switch over DatabaseType therefore
            /// cannot list both STANDALONE and MYSQL as case labels, because equal constants are
            /// duplicate cases and do not compile.
            /// </summary>
            public const GSTUtility.DatabaseType MSSQL = GSTUtility.DatabaseType.MsSql;
            public const GSTUtility.DatabaseType MYSQL = GSTUtility.DatabaseType.MySql;
        }

        /// <summary>
        /// One helper is created with each DALC instance. The helper has no fields, so reusing it
        /// across calls on the same instance carries nothing from one query to the next.
        /// </summary>
        private readonly SqlHelper objSqlHelper = new SqlHelper();

        private sealed class SqlHelper
        {
            /// <summary>
            /// The DALC to query is passed in rather than captured, because a nested class has no
            /// implicit reference to its enclosing instance. queries is handed unchanged to
            /// DalcQueryRunner.Select.
            /// </summary>
            public DataSet ExecuteDataset<T>(BaseDALC dalc, IDictionary queries, out T error) where T : WebtelException.WebtelException, new()
            {
                // An out parameter must be assigned before it can be passed by ref, so a new T is
                // made first. Whatever the caller's variable held is replaced, and after the call
                // it holds only what this query reported.
                error = new T();
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }
        }

        /// <summary>
        /// Sends the whole statement list in one DalcQueryRunner.Execute call and returns that
        /// call's bool; an empty list is passed on as is.
        /// </summary>
        private bool ExecuteNonQuerySqlStrings<T>(List<string> statements, out T error) where T : WebtelException.WebtelException, new()
        {
            // The same fresh-object rule as ExecuteDataset applies: the caller's previous error
            // object is not carried into this run.
            error = new T();
            return DalcQueryRunner.Execute(this, statements, ref error);
        }

        /// <summary>
        /// Static, so it needs the error object passed in. It formats ex with DalcLog.Format and
        /// records the text at error level against that object.
        /// </summary>
        private static void OnException(WebtelException.WebtelException error, Exception ex)
        {
            DalcLog.Error(error, DalcLog.Format(ex));
        }

        private static class Utilities
        {
            /// <summary>The database the earlier program version kept its premise tables in: the organisation database.</summary>
            public static string getOldVersion(GSTApplicatationClass application) { return application.ToString(); }
            /// <summary>
            /// Converts through text: Convert.ToString turns a null object into an empty string,
            /// which int.TryParse rejects, so null gives 0. Examples: "42" gives 42, 42L gives 42,
            /// "4.2" gives 0, and "3000000000" overflows int and gives 0. A real 0 and a failed
            /// parse both return 0, so the result cannot tell them apart.
            /// </summary>
            public static int ConvertStringToInt(object value) { int result; return int.TryParse(Convert.ToString(value), out result) ? result : 0; }
        }

        private static partial class _log_Utility
        {
            /// <summary>
            /// Despite its name, it writes through DalcLog.Info, so these lines land at info level
            /// with the trace entries, not with OnException's error entries.
            /// </summary>
            public static void WriteErrorLog(WebtelException.WebtelException error, object text) { DalcLog.Info(error, text); }
        }
    }
}
