/*
 * Gives the other PurchageRegisterMaster_DALC pieces the runners, loggers, keys and constants they
 * call by name. Each runner forwards to a shared runner: DalcQueryRunner for selects, statements
 * and procedures, or DalcCommandRunner for a single text with parameters. Each log helper forwards
 * to DalcLog.Info or DalcLog.Error, so every query and every log line goes through those few paths
 * whatever name the calling piece uses. Names whose text is not in this source are properties
 * whose getters throw, so a statement built from one stops before it reaches the database.
 * Controler reshapes returned tables in place after a query has run.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// What the PurchageRegisterMaster_DALC pieces call on the class itself and on helpers no file
    /// of this part holds: their query runners (joined to BaseDALC through DalcQueryRunner and
    /// DalcCommandRunner), their log helpers (joined to the error object through DalcLog), the
    /// SQL keywords and keys they build statements from, and the names whose text is not part of
    /// this source (reading one throws NotSupportedException, so the query that needs it stops).
    /// </summary>
    public partial class PurchageRegisterMaster_DALC
    {
        /// <summary>
        /// The account-package company whose parties GetDataPartylist reads (PARTY_MASTER.COMPANY_ID);
        /// the caller sets it before the call.
        /// </summary>
        public long CompanyId { get; set; }

        internal static NotSupportedException NotPartOfSource(string name)
        {
            return new NotSupportedException("The text " + name + " is not part of this source.");
        }

        // ---- query runners ----

        /// <summary>Runs one SQL text with its parameters; the result is the table "Table".</summary>
        private DataSet ExecuteDataSet<T>(string query, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException
        {
            // The query text and the table name go in as parallel one-element arrays, so the
            // single result lands in a table named "Table"; the error object is passed as a value,
            // not by ref.
            return DalcCommandRunner.Fill(mysqlcon, AppDatabasetype, new[] { query }, new[] { "Table" }, parameters, error);
        }

        private static DataSet Select<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException
        {
            // A ref argument must match the parameter type exactly, so the generic ref T cannot go
            // straight to a ref WebtelException parameter; the local of the base type carries it
            // instead.
            WebtelException.WebtelException carrier = error;
            return DalcQueryRunner.Select(dalc, queries, ref carrier);
        }

        private static class ObjDbCntrl
        {
            /// <summary>
            /// Forwards unchanged to Select, as do the helper classes after it, so a piece written
            /// against any of these names reaches the same runner with the same arguments.
            /// </summary>
            public static DataSet Get<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(dalc, queries, ref error); }
        }

        private static class objDALHelperMySQLDatabase
        {
            public static DataSet ExecuteDataset<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(dalc, queries, ref error); }
        }

        private static class DFHelper
        {
            public static DataSet Exec<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(dalc, queries, ref error); }
        }

        private static class dbEngine
        {
            /// <summary>
            /// Parameter names ds, lstQuery and webexception are kept because callers pass them as
            /// named arguments, as GetGSTR2ASettledInvoices does.
            /// </summary>
            public static DataSet ExecuteDataSet<T>(BaseDALC ds, IDictionary lstQuery, ref T webexception) where T : WebtelException.WebtelException { return Select(ds, lstQuery, ref webexception); }
        }

        /// <summary>Runs statements on this class's connection.</summary>
        private DataOperations ObjDataOpCntrl
        {
            // A new DataOperations is built on every read and holds only a reference to this
            // instance, so no state carries from one statement to the next.
            get { return new DataOperations(this); }
        }

        private sealed class DataOperations
        {
            private readonly BaseDALC dalc;

            public DataOperations(BaseDALC dalc)
            {
                this.dalc = dalc;
            }

            public bool ExecuteNonQuery<T>(string statement, ref T error) where T : WebtelException.WebtelException
            {
                WebtelException.WebtelException carrier = error;
                // The same base-type carrier as in Select is needed for the ref argument; the
                // runner's bool is returned as it stands.
                return DalcQueryRunner.Execute(dalc, statement, ref carrier);
            }
        }

        private static class MySQLMapper
        {
            public static List<MySqlParameter> GetEmptyParameterList()
            {
                return new List<MySqlParameter>();
            }

            /// <summary>
            /// Creates a parameter from a name and a boxed value only; its type is left to
            /// MySqlParameter to infer from the value.
            /// </summary>
            public static MySqlParameter GetmyParam(string name, object value)
            {
                return new MySqlParameter(name, value);
            }
        }

        private static class BaseObjectCommonHelper
        {
            public static BrasatiaException.BrasatiaException GetWebExceptionObj()
            {
                return new BrasatiaException.BrasatiaException();
            }
        }

        // ---- connection state ----

        private const string csDoNotReleaseConn = "csDoNotReleaseConn";
        /// <summary>
        /// This and csDoNotReleaseConn are plain state texts passed to RegisterConnection, which
        /// only writes them to the log.
        /// </summary>
        private const string csRel = "csRel";

        /// <summary>
        /// Notes whether the caller keeps or releases the connection. BaseDALC opens and closes the
        /// connection around each query, so there is nothing left to hold or release here.
        /// </summary>
        private static void RegisterConnection(WebtelException.WebtelException error, string state)
        {
            DalcLog.Info(error, state);
        }

        // ---- SQL keywords and keys ----

        private const string insertquery = "insertquery";
        private const string selectclause = "SELECT ";
        private const string fromclause = " FROM ";
        private const string whereclause = " WHERE ";
        private const string andclause = " AND ";
        private const string innerjoin = " INNER JOIN ";

        private static class GSTTableConstants
        {
            /// <summary>The GSTR-2A master table, named so in CheckGSTR2ATrans.</summary>
            public const string Trans_Purchage_GSTR2AMasterTable = "trans_purchage_gstr2a_master";
            /// <summary>
            /// Reading this getter throws, so any statement that concatenates it stops with
            /// NotSupportedException before any SQL runs; the constant above it, by contrast, is a
            /// real table name.
            /// </summary>
            public static string TransGSTR2ATable { get { throw NotPartOfSource("GSTTableConstants.TransGSTR2ATable"); } }
            public static string PartyMasterTable { get { throw NotPartOfSource("GSTTableConstants.PartyMasterTable"); } }
        }

        /// <summary>Trace texts are their own names; the collection keys likewise.</summary>
        private static class Constants
        {
            /// <summary>
            /// Each value equals its own name, so a trace line or a data-set key reads as the
            /// constant that produced it.
            /// </summary>
            public const string COMPLETED = "COMPLETED";
            public const string ABORTED = "ABORTED";
            public const string KEYWORD_PARAM_ITEM_LIST_DS = "KEYWORD_PARAM_ITEM_LIST_DS";
            public const string KEYWORD_PARAM_POS_LIST_DS = "KEYWORD_PARAM_POS_LIST_DS";
            public const string KEYWORD_PARAM_PARTY_LIST_DS = "KEYWORD_PARAM_PARTY_LIST_DS";
            /// <summary>
            /// Unlike the constants above it, this member throws when read, so no alias is ever
            /// produced from it.
            /// </summary>
            public static string TableAlias { get { throw NotPartOfSource("Constants.TableAlias"); } }
        }

        private static class GSTConstant
        {
            /// <summary>
            /// Starts with a space so it can be appended straight to a method name, for example
            /// "GetData" + MethodCall giving "GetData called".
            /// </summary>
            public const string MethodCall = " called";
        }

        private const string msgQuerySuccess = "Query executed";
        private const string msgExQueryError = "Query failed";

        private static class Resource_DALC
        {
            public const string RESP_EXIT = "RESP_EXIT";
            public const string RESP_EXCEP = "RESP_EXCEP";
        }

        // ---- logs ----

        private static class ObjLog
        {
            public static void Info(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }
            /// <summary>
            /// The exception is turned into text by DalcLog.Format first, because DalcLog.Error
            /// takes text, not an exception.
            /// </summary>
            public static void Error(WebtelException.WebtelException error, Exception ex) { DalcLog.Error(error, DalcLog.Format(ex)); }
        }

        private static class TraceObj
        {
            public static void WriteTraceMessage(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }
            /// <summary>
            /// Despite its name, an entry trace goes to DalcLog.Error, not Info, so it is logged at
            /// error level.
            /// </summary>
            public static void EntryTraceLog(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        private static class logger
        {
            public static void LogDebug(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }
            public static void LogError(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        private static class ExceptionManager
        {
            public static void Publish(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        private static class ExceptionHandling
        {
            public static string GetTrace(Exception ex) { return DalcLog.Format(ex); }
        }

        private static class ApplicationReferences
        {
            public static class GSTLogger
            {
                public static void LogAppTrace(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }
                public static void LogError(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
            }
        }

        // ---- names of PurchageRegisterMaster_DALC.ConsolidatedReports ----

        private DataSet ExecuteSelectQuery<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException
        {
            WebtelException.WebtelException carrier = error;
            // Works like the static Select but always runs on this instance, using the same
            // base-type carrier for the ref error.
            return DalcQueryRunner.Select(this, queries, ref carrier);
        }

        private DataSet ExecuteSP<T>(string procedureName, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException, new()
        {
            // Passes the caller's ref error through as it stands, with no carrier; the new()
            // constraint is here because T is passed on to Procedure.
            return DalcQueryRunner.Procedure(this, procedureName, parameters, ref error);
        }

        private static class procedureConstant
        {
            /// <summary>
            /// Throws when read, so the annual GSTR-2A procedure call cannot be built from this
            /// name.
            /// </summary>
            public static string GetGSTR2ADatAnnually { get { throw NotPartOfSource("procedureConstant.GetGSTR2ADatAnnually"); } }
        }

        /// <summary>Column-name parts of the DAOSQL statements (not part of this source either).</summary>
        private static class AssesseOffset
        {
            public static string ShowAssesseeid_InQuery { get { throw NotPartOfSource("AssesseOffset.ShowAssesseeid_InQuery"); } }
        }

        private static class DatabaseOffset
        {
            public static string ShowPremiseId_InQuery { get { throw NotPartOfSource("DatabaseOffset.ShowPremiseId_InQuery"); } }
            public static string Fyearcode_InQuery { get { throw NotPartOfSource("DatabaseOffset.Fyearcode_InQuery"); } }
            public static string Monthid_InQuery { get { throw NotPartOfSource("DatabaseOffset.Monthid_InQuery"); } }
            public static string ShowBalanceBnNOTNULLITC_SALEBILLID_InQuery { get { throw NotPartOfSource("DatabaseOffset.ShowBalanceBnNOTNULLITC_SALEBILLID_InQuery"); } }
        }

        /// <summary>The columns the annual GSTR-2A result sets are converted on.</summary>
        private static class DatabaseColumn
        {
            /// <summary>
            /// These are the column names handed to Controler.ConvertColumnToString; a name missing
            /// from a result table is skipped there, so no error is raised for it.
            /// </summary>
            public const string Monthid = "Monthid";
            public const string Assesseeid = "Assesseeid";
            public const string PremiseId = "PremiseId";
            public const string ByDate = "ByDate";
            public const string CreatedOn = "CreatedOn";
            public const string UpdatedOn = "UpdatedOn";
        }

        private enum Symbol : byte
        {
            ZERO = 0,
            ONE = 1,
            SIX = 6,
            SEVEN = 7
        }

        /// <summary>Calendar months by number.</summary>
        private enum Month
        {
            /// <summary>
            /// Only Jan is numbered, and the rest count up from it, so Mar is 3, Jun is 6 and Dec
            /// is 12, matching the calendar month numbers.
            /// </summary>
            Jan = 1, Feb, Mar, Apr, May, Jun, Jul, Aug, Sep, Oct, Nov, Dec
        }

        private enum Months : byte
        {
            /// <summary>
            /// These values agree with Month.Mar and Month.Jun, so a month number compares equal
            /// across the two enums once both are cast to int.
            /// </summary>
            March = 3,
            June = 6
        }

        private static class Controler
        {
            /// <summary>Turns the column into a text column in place (same name and position, values as text).</summary>
            public static void ConvertColumnToString(DataTable table, string columnName)
            {
                // A null table or an absent column is ignored rather than reported, so callers can
                // pass every name in DatabaseColumn without first checking the table.
                if (table == null || !table.Columns.Contains(columnName))
                    return;
                DataColumn column = table.Columns[columnName];
                // A column that is already text is left alone, so calling this twice on the same
                // column does nothing the second time.
                if (column.DataType == typeof(string))
                    return;
                // The position is saved now because the new column is appended at the end and the
                // old one is then removed, which shifts the positions.
                int ordinal = column.Ordinal;
                // A temporary name is needed because a table cannot hold two columns with the same
                // name; if the table already has a column called name + "_text", Add throws.
                DataColumn text = new DataColumn(columnName + "_text", typeof(string));
                table.Columns.Add(text);
                foreach (DataRow row in table.Rows)
                    row[text] = row[column] == DBNull.Value ? (object)DBNull.Value : Convert.ToString(row[column]);
                // The original must be removed before the rename, or the new name would clash with
                // the column still holding it.
                table.Columns.Remove(column);
                text.ColumnName = columnName;
                // For example, with the target column at position 2 of 5: the text column is added
                // at 5, removing the original moves it to 4, and SetOrdinal puts it back at 2.
                text.SetOrdinal(ordinal);
            }
        }

        private static class ConstantMessages
        {
            public const string Dbquerysuccess = "Dbquerysuccess";
            public const string Dberror = "Dberror";
        }

        private static class ExceptionUtility
        {
            public static string StringifyException(Exception ex) { return DalcLog.Format(ex); }
        }

        /// <summary>The log the .ConsolidatedReports piece writes to (a namespace named Log would otherwise be found).</summary>
        private static class Log
        {
            public static void writeLog(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }
            public static void writeError(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        // ---- names of PurchageRegisterMaster_DALC.SettledInvoices, .InvoiceList and .Anx2AndGstr4A ----

        private string getClassName
        {
            // Returns the runtime type's name, so an instance of a derived class reports that
            // class's name, not PurchageRegisterMaster_DALC.
            get { return GetType().Name; }
        }

        private static class ErrorLogger
        {
            /// <summary>
            /// Logger writes at info level and FileLog at error level; GetGSTR2ASettledInvoices
            /// uses Logger for its END and ERROR markers and FileLog for the exception text.
            /// </summary>
            public static void Logger(WebtelException.WebtelException Log, string Description) { DalcLog.Info(Log, Description); }
            public static void FileLog(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        /// <summary>
        /// The ISD / job-work / purchase procedure calls and their flags: their texts are not part of
        /// this source. The check year is the year GST began.
        /// </summary>
        private static class PurchaseRegister_ISD
        {
            /// <summary>
            /// Every member of this class throws when read except YEAR_CHECK_2017, so each ISD,
            /// job-work or purchase procedure call built from them stops before it runs.
            /// </summary>
            public static int AFTER_MONTH_CHECK_2017 { get { throw NotPartOfSource("PurchaseRegister_ISD.AFTER_MONTH_CHECK_2017"); } }
            public static string FLAG_CREDIT_NOTE_ISD_INVOICE { get { throw NotPartOfSource("PurchaseRegister_ISD.FLAG_CREDIT_NOTE_ISD_INVOICE"); } }
            public static string FLAG_CREDIT_NOTE_JW_INVOICE { get { throw NotPartOfSource("PurchaseRegister_ISD.FLAG_CREDIT_NOTE_JW_INVOICE"); } }
            public static string FLAG_CREDIT_NOTE_PURCHASE_IMPORT_INVOICE { get { throw NotPartOfSource("PurchaseRegister_ISD.FLAG_CREDIT_NOTE_PURCHASE_IMPORT_INVOICE"); } }
            public static string FLAG_CREDIT_NOTE_PURCHASE_LOCAL_INVOICE { get { throw NotPartOfSource("PurchaseRegister_ISD.FLAG_CREDIT_NOTE_PURCHASE_LOCAL_INVOICE"); } }
            public static string FLAG_DEBIT_NOTE_ISD_INVOICE { get { throw NotPartOfSource("PurchaseRegister_ISD.FLAG_DEBIT_NOTE_ISD_INVOICE"); } }
            public static string FLAG_DEBIT_NOTE_JW_INVOICE { get { throw NotPartOfSource("PurchaseRegister_ISD.FLAG_DEBIT_NOTE_JW_INVOICE"); } }
            public static string FLAG_ISD_INVOICE { get { throw NotPartOfSource("PurchaseRegister_ISD.FLAG_ISD_INVOICE"); } }
            public static string FLAG_JW_INVOICE { get { throw NotPartOfSource("PurchaseRegister_ISD.FLAG_JW_INVOICE"); } }
            public static string FLAG_PURCHASE_IMPORT_INVOICE { get { throw NotPartOfSource("PurchaseRegister_ISD.FLAG_PURCHASE_IMPORT_INVOICE"); } }
            public static string FLAG_PURCHASE_LOCAL_INVOICE { get { throw NotPartOfSource("PurchaseRegister_ISD.FLAG_PURCHASE_LOCAL_INVOICE"); } }
            public static int FROM_MONTH_CHECK_2017 { get { throw NotPartOfSource("PurchaseRegister_ISD.FROM_MONTH_CHECK_2017"); } }
            public static string SP_SELECT_DDL_CUSTOMER_MSQL { get { throw NotPartOfSource("PurchaseRegister_ISD.SP_SELECT_DDL_CUSTOMER_MSQL"); } }
            public static string SP_SELECT_DDL_PARTY_MSQL { get { throw NotPartOfSource("PurchaseRegister_ISD.SP_SELECT_DDL_PARTY_MSQL"); } }
            public static string SP_SELECT_ITEM_LIST { get { throw NotPartOfSource("PurchaseRegister_ISD.SP_SELECT_ITEM_LIST"); } }
            public static string SP_SELECT_ITEM_LIST_LC { get { throw NotPartOfSource("PurchaseRegister_ISD.SP_SELECT_ITEM_LIST_LC"); } }
            public static string SP_SELECT_ITEM_LIST_LC_MSQL { get { throw NotPartOfSource("PurchaseRegister_ISD.SP_SELECT_ITEM_LIST_LC_MSQL"); } }
            public static string SP_SELECT_ITEM_LIST_MSQL { get { throw NotPartOfSource("PurchaseRegister_ISD.SP_SELECT_ITEM_LIST_MSQL"); } }
            public static string SP_SELECT_LIST { get { throw NotPartOfSource("PurchaseRegister_ISD.SP_SELECT_LIST"); } }
            public static string SP_SELECT_LIST_Lc_IMP { get { throw NotPartOfSource("PurchaseRegister_ISD.SP_SELECT_LIST_Lc_IMP"); } }
            public static string SP_SELECT_LIST_SUMMARY { get { throw NotPartOfSource("PurchaseRegister_ISD.SP_SELECT_LIST_SUMMARY"); } }
            /// <summary>
            /// The only real value in this class, and a compile-time constant, so it can be used in
            /// comparisons without throwing.
            /// </summary>
            public const int YEAR_CHECK_2017 = 2017;
        }

        /// <summary>The keywords between the values of a procedure call (not part of this source).</summary>
        private static class DataAccess
        {
            public static class Constants
            {
                /// <summary>
                /// All four keywords throw when read, so a procedure call that places them between
                /// its values cannot be assembled.
                /// </summary>
                public static string KEYWORD_PARAM_ASSESSEEID { get { throw NotPartOfSource("DataAccess.Constants.KEYWORD_PARAM_ASSESSEEID"); } }
                public static string KEYWORD_PARAM_MONTH { get { throw NotPartOfSource("DataAccess.Constants.KEYWORD_PARAM_MONTH"); } }
                public static string KEYWORD_PARAM_PREMISEID { get { throw NotPartOfSource("DataAccess.Constants.KEYWORD_PARAM_PREMISEID"); } }
                public static string KEYWORD_PARAM_YEAR { get { throw NotPartOfSource("DataAccess.Constants.KEYWORD_PARAM_YEAR"); } }
            }
        }

        private static class UserInfo
        {
            /// <summary>
            /// Throws when read, so any filter on the active status name stops before its query
            /// runs.
            /// </summary>
            public static string ActiveStatusName { get { throw NotPartOfSource("UserInfo.ActiveStatusName"); } }
        }
    }
}
