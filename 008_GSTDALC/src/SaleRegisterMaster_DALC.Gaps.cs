/*
 * Supplies, inside SaleRegisterMaster_DALC, the constant names, enums and helper objects that the
 * class's query code refers to, and routes every query, command and log call to a few targets. SQL
 * text goes to DalcQueryRunner.Select or Execute, and stored procedures go to ExecuteProcedure,
 * ExecuteProcedureNew or ExecuteProcedureinsertMsSql on this class, or to ExecuteProcedureMsSql
 * and ExecuteProcedureinsertMsSql on a passed BaseDALC. Logging goes to DalcLog.Info, Error and
 * Format. The many alias methods and wrapper classes differ only in name, and each ends at one of
 * those targets, so changing Select or Execute changes every SQL-text path at once. CommandRunner
 * merges each Tag_CommandN with its matching Tag_ConditionalN before selecting. The
 * InvoiceTransactionConstant and StoreProceduresName properties throw whenever they are read.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using GSTUtility;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// What the SaleRegisterMaster_DALC pieces call on the class itself and on helpers no file of
    /// this part holds: the database-type and party-level names they compare with (joined to
    /// DatabaseType and PartyMasterLavel), their query/log helpers (joined to BaseDALC through
    /// DalcQueryRunner and DalcLog), the command-collection tags, and the SQL texts that are not
    /// part of this source.
    /// </summary>
    public partial class SaleRegisterMaster_DALC
    {
        /// <summary>The query collection the pieces fill (key = table name, value = SQL).</summary>
        private Dictionary<string, string> LstQuery;

        /// <summary>The class name the file log writes its lines under.</summary>
        private string ClassName { get { return GetType().Name; } }

        // ---- names of the database types and party levels ----

        private static class DBTypes
        {
            /// <summary>
            /// These constants, like those in the name classes below, are compile-time aliases of
            /// DatabaseType members, so a comparison written against any of these names tests the
            /// same two enum values.
            /// </summary>
            public const DatabaseType MYSQL = DatabaseType.MySql;
            public const DatabaseType SQLSERVER = DatabaseType.MsSql;
        }

        /// <summary>
        /// This class differs from the enum DatabaseType only in letter case, and C# keeps the two
        /// names apart.
        /// </summary>
        private static class Databasetype
        {
            public const DatabaseType MySQL = DatabaseType.MySql;
            public const DatabaseType SQLServer = DatabaseType.MsSql;
        }

        /// <summary>
        /// DatabaseTypes holds only a MySql alias, so there is no SQL Server member under this
        /// name.
        /// </summary>
        private static class DatabaseTypes
        {
            public const DatabaseType MySql = DatabaseType.MySql;
        }

        private static class DataType
        {
            public const DatabaseType MySql = DatabaseType.MySql;
            public const DatabaseType MSSql = DatabaseType.MsSql;
        }

        /// <summary>The pieces' first branch is the MySQL one and the second the SQL Server one.</summary>
        private static class ApplicationDataTypeMode
        {
            /// <summary>
            /// B2B and B2C here are database-type values, MySql and MsSql, and are unrelated to
            /// GstEnumSRType.B2B and B2C below, which are enum members numbered 1 and 2.
            /// </summary>
            public const DatabaseType B2B = DatabaseType.MySql;
            public const DatabaseType B2C = DatabaseType.MsSql;
        }

        private static class DataTypeValue
        {
            /// <summary>
            /// VAT equals MySql and CST equals MsSql, so a test against DataTypeValue.VAT is a test
            /// for MySQL.
            /// </summary>
            public const DatabaseType VAT = DatabaseType.MySql;
            public const DatabaseType CST = DatabaseType.MsSql;
        }

        private static class SetApplicationDataType
        {
            public const DatabaseType I = DatabaseType.MySql;
            public const DatabaseType O = DatabaseType.MsSql;
        }

        private static class PartyLevelMode
        {
            /// <summary>
            /// DISTRIBUTOR maps to PartyMasterLavel.Company and DEALER to CompanyUnit; these are
            /// party levels and do not compare with database types.
            /// </summary>
            public const PartyMasterLavel DISTRIBUTOR = PartyMasterLavel.Company;
            public const PartyMasterLavel DEALER = PartyMasterLavel.CompanyUnit;
        }

        private enum ReturnTypeEnum
        {
            /// <summary>
            /// With the explicit numbers, (int)ReturnTypeEnum.GSTR2 gives 2 and a cast from 1 gives
            /// GSTR1.
            /// </summary>
            GSTR1 = 1,
            GSTR2 = 2
        }

        private enum GstEnumSRType
        {
            /// <summary>
            /// B2B is 1 and B2B's counterpart B2C is 2, so a stored 1 or 2 casts straight to these
            /// members.
            /// </summary>
            B2B = 1,
            B2C = 2
        }

        // ---- tags and texts ----

        /// <summary>Keys of the command collection: a command and the condition that goes with it.</summary>
        private static class DatabaseTags
        {
            /// <summary>
            /// Each value equals its constant's name. CommandRunner pairs keys by suffix:
            /// Tag_Command with Tag_Conditional, and Tag_Command1 and Tag_Command2 with
            /// Tag_Conditional1 and Tag_Conditional2, while Tag_Command3 and Tag_Command4 have no
            /// conditional constant here.
            /// </summary>
            public const string Tag_Command = "Tag_Command";
            public const string Tag_Command1 = "Tag_Command1";
            public const string Tag_Command2 = "Tag_Command2";
            public const string Tag_Command3 = "Tag_Command3";
            public const string Tag_Command4 = "Tag_Command4";
            public const string Tag_Conditional = "Tag_Conditional";
            public const string Tag_Conditional1 = "Tag_Conditional1";
            public const string Tag_Conditional2 = "Tag_Conditional2";
            /// <summary>
            /// FY_NO does not start with Tag_Command, so CommandRunner neither runs it nor joins it
            /// to a command.
            /// </summary>
            public const string FY_NO = "FY_NO";
        }

        private static class CommonData
        {
            /// <summary>
            /// As in DatabaseTags, every CommonData value is the same text as its constant's name.
            /// </summary>
            public const string MasterStoreproc = "MasterStoreproc";
            public const string DetailStoreproc = "DetailStoreproc";
            public const string StoredProc_I_AC_PR_FY_MMIDparam = "StoredProc_I_AC_PR_FY_MMIDparam";
            public const string TotalParamStr = "TotalParamStr";
            public const string WhereClauseReplace = "WhereClauseReplace";
        }

        private const string PARAMETER_URL = "PARAMETER_URL";
        private const string PARAMETER_URL_2 = "PARAMETER_URL_2";
        private const string PARAMETER_URL_3 = "PARAMETER_URL_3";
        private const string PARAMETER_URL_5 = "PARAMETER_URL_5";
        private const string PARAMETER_SP_NAME = "PARAMETER_SP_NAME";

        /// <summary>
        /// With no explicit values, InfoMsg is 0 and ErrMsg is 1.
        /// </summary>
        private enum TraceTypes
        {
            InfoMsg,
            ErrMsg
        }

        private static class Constants
        {
            public const string MethodEnd = "MethodEnd";
            public const string MethodError = "MethodError";
        }

        private static class Constant
        {
            public const string Successfull = "Successfull";
        }

        private static class RegCommon
        {
            public const string INITIALIZE_SUCCESS = "INITIALIZE_SUCCESS";
        }

        private static class EntityLanguage
        {
            public const string Error = "Error";
        }

        private static class InvoiceValidationConstant
        {
            /// <summary>
            /// MinCount is 1.
            /// </summary>
            public const int MinCount = 1;
        }

        /// <summary>
        /// The encoded table is not part of this source; this loader exists only so that its callers
        /// compile (the stock-report SQL texts and the 3B comparison procedure's name).
        /// </summary>
        private static class InvoiceTransactionConstant
        {
            /// <summary>
            /// Every getter throws the NotSupportedException from Hidden. Code that references
            /// these properties compiles, but it fails at run time as soon as a getter runs.
            /// </summary>
            public static string SQL_Select_Portal_GetInvoicelist_StockReport_Group { get { throw Hidden(); } }
            public static string SQL_Select_Portal_GetInvoicelist_StockReport_GroupExport { get { throw Hidden(); } }
            public static string SQL_Select_Portal_GetInvoicelist_B2C_StockReport_Group { get { throw Hidden(); } }

            /// <summary>
            /// Hidden returns the exception instead of throwing it, so each getter can write throw
            /// Hidden(). Being internal, it is also reachable from StoreProceduresName.
            /// </summary>
            internal static Exception Hidden()
            {
                return new NotSupportedException("The sale register SQL texts are not part of this source.");
            }
        }

        private static class StoreProceduresName
        {
            /// <summary>
            /// Reading this procedure name throws the same NotSupportedException as the SQL text
            /// properties.
            /// </summary>
            public static string GET_COMPARISONOF3B { get { throw InvoiceTransactionConstant.Hidden(); } }
        }

        // ---- query helpers, joined to BaseDALC ----

        private DataSet Select<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException
        {
            // A ref T argument cannot be passed where ref WebtelException is expected, because ref
            // types must match exactly, so the value is first copied into a local of the base
            // type. Both variables then refer to the same exception object.
            WebtelException.WebtelException carrier = error;
            // Every SQL-text read path ends here, including the alias methods below and
            // DataSetExecutor's dictionary overloads.
            return DalcQueryRunner.Select(this, queries, ref carrier);
        }

        private bool Execute<T>(string statement, ref T error) where T : WebtelException.WebtelException
        {
            // The same base-type copy lets the generic error reach the single-statement Execute
            // overload.
            WebtelException.WebtelException carrier = error;
            return DalcQueryRunner.Execute(this, statement, ref carrier);
        }

        /// <summary>
        /// These four aliases add nothing to Select; only their names differ.
        /// </summary>
        private DataSet GetDataSetfromResultSets<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(queries, ref error); }
        private DataSet GetDataSetForSP<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(queries, ref error); }
        private DataSet SelectRecordscommon<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(queries, ref error); }
        private DataSet SelectCommand<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(queries, ref error); }
        /// <summary>
        /// ExecuteQuery and DeleteChildParentTable both run one statement through Execute, and
        /// neither adds delete logic of its own.
        /// </summary>
        private bool ExecuteQuery<T>(string statement, ref T error) where T : WebtelException.WebtelException { return Execute(statement, ref error); }
        private bool DeleteChildParentTable<T>(string statement, ref T error) where T : WebtelException.WebtelException { return Execute(statement, ref error); }

        private bool Executenonquerylist<T>(ArrayList statements, ref T error) where T : WebtelException.WebtelException
        {
            WebtelException.WebtelException carrier = error;
            // Convert.ToString turns a null element into an empty string and any other object into
            // its ToString text. The list keeps the ArrayList's order.
            List<string> list = new List<string>();
            foreach (object statement in statements)
                list.Add(Convert.ToString(statement));
            // This is the list overload of DalcQueryRunner.Execute, and it returns a single bool
            // for the whole batch.
            return DalcQueryRunner.Execute(this, list, ref carrier);
        }

        private DataSet ExecuteStoredProcedure<T>(string procedureName, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException
        {
            WebtelException.WebtelException carrier = error;
            // A MySQL parameter list goes to ExecuteProcedure, and the DataSet it returns is
            // handed back.
            return ExecuteProcedure(procedureName, parameters, ref carrier);
        }

        private bool StoreProcedureCallWithinTransaction<T>(string procedureName, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException
        {
            WebtelException.WebtelException carrier = error;
            // ExecuteProcedureNew gives only a bool, so callers get no result rows on this path.
            return ExecuteProcedureNew(procedureName, parameters, ref carrier);
        }

        /// <summary>
        /// The overload is chosen at compile time from the list's static type: a
        /// List&lt;MySqlParameter&gt; reaches ExecuteProcedureNew, and a List&lt;SqlParameter&gt;
        /// reaches ExecuteProcedureinsertMsSql.
        /// </summary>
        private bool SPCallWithinTransaction<T>(string procedureName, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException
        {
            return StoreProcedureCallWithinTransaction(procedureName, parameters, ref error);
        }

        private bool SPCallWithinTransaction<T>(string procedureName, List<SqlParameter> parameters, ref T error) where T : WebtelException.WebtelException
        {
            WebtelException.WebtelException carrier = error;
            return ExecuteProcedureinsertMsSql(procedureName, parameters, ref carrier);
        }

        /// <summary>
        /// This instance GetDataSet is told apart from the static GetDataSet(dalc, ...) facade by
        /// its argument list, and it runs the procedure through ExecuteStoredProcedure.
        /// </summary>
        private DataSet GetDataSet<T>(string procedureName, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException
        {
            return ExecuteStoredProcedure(procedureName, parameters, ref error);
        }

        /// <summary>
        /// Each read of DAL builds a new CommandRunner that holds only the back reference, so no
        /// state carries over between calls.
        /// </summary>
        private CommandRunner DAL { get { return new CommandRunner(this); } }

        /// <summary>
        /// Runs the command collection: each Tag_CommandN with its Tag_ConditionalN appended, as
        /// the table named by the command's tag.
        /// </summary>
        private sealed class CommandRunner
        {
            private readonly SaleRegisterMaster_DALC dalc;

            public CommandRunner(SaleRegisterMaster_DALC dalc)
            {
                this.dalc = dalc;
            }

            /// <summary>
            /// For example, {Tag_Command1: "SELECT a FROM t", Tag_Conditional1: "WHERE b=1",
            /// Tag_Command2: "SELECT c FROM u"} becomes {Tag_Command1: "SELECT a FROM t WHERE b=1",
            /// Tag_Command2: "SELECT c FROM u"}, and the conditional entries are not run on their
            /// own.
            /// </summary>
            public DataSet ExecuteStatment<T>(Dictionary<string, string> commands, ref T error) where T : WebtelException.WebtelException
            {
                Dictionary<string, string> queries = new Dictionary<string, string>();
                foreach (KeyValuePair<string, string> command in commands)
                {
                    // Conditional keys and any other keys are skipped. A key such as Tag_CommandX
                    // would still pass this test and look up Tag_ConditionalX.
                    if (!command.Key.StartsWith("Tag_Command"))
                        continue;
                    string condition;
                    // Substring drops the 11-character prefix "Tag_Command", leaving "" for
                    // Tag_Command and "3" for Tag_Command3. When no match exists, TryGetValue
                    // leaves condition null.
                    commands.TryGetValue("Tag_Conditional" + command.Key.Substring("Tag_Command".Length), out condition);
                    // Only null is tested, so an empty-string condition still adds a trailing
                    // space.
                    queries[command.Key] = condition == null ? command.Value : command.Value + " " + condition;
                }
                // Select receives the newly built dictionary, and the caller's commands dictionary
                // is not changed.
                return dalc.Select(queries, ref error);
            }
        }

        /// <summary>
        /// Each of these six properties returns a fresh DataSetExecutor over this DALC, so all six
        /// names reach the same methods.
        /// </summary>
        private DataSetExecutor DB_Service { get { return new DataSetExecutor(this); } }
        private DataSetExecutor DBServices { get { return new DataSetExecutor(this); } }
        private DataSetExecutor dBase { get { return new DataSetExecutor(this); } }
        private DataSetExecutor objGSTEntityClass { get { return new DataSetExecutor(this); } }
        private DataSetExecutor DataBaseExecuteClass { get { return new DataSetExecutor(this); } }
        private DataSetExecutor DataMangerObject { get { return new DataSetExecutor(this); } }

        /// <summary>The data-service objects the pieces call, all joined to this DALC's BaseDALC calls.</summary>
        private sealed class DataSetExecutor
        {
            private readonly SaleRegisterMaster_DALC dalc;

            public DataSetExecutor(SaleRegisterMaster_DALC dalc)
            {
                this.dalc = dalc;
            }

            /// <summary>
            /// These dictionary overloads do not use owner; they run on the executor's own dalc
            /// through Select.
            /// </summary>
            public DataSet GetDataSet<T>(BaseDALC owner, IDictionary queries, ref T error) where T : WebtelException.WebtelException { return dalc.Select(queries, ref error); }
            public DataSet GetDataSetFromTable<T>(BaseDALC owner, IDictionary queries, ref T error) where T : WebtelException.WebtelException { return dalc.Select(queries, ref error); }
            public DataSet SelectQueryDS<T>(BaseDALC owner, IDictionary queries, ref T error) where T : WebtelException.WebtelException { return dalc.Select(queries, ref error); }
            public DataSet ExecuteQuery<T>(BaseDALC owner, IDictionary queries, ref T error) where T : WebtelException.WebtelException { return dalc.Select(queries, ref error); }

            /// <summary>
            /// Only the queries reach Select here, and procedureName is not passed on.
            /// </summary>
            public DataSet ExecuteDataSet<T>(string procedureName, IDictionary queries, ref T error) where T : WebtelException.WebtelException { return dalc.Select(queries, ref error); }

            /// <summary>
            /// The MySQL overloads call through the wrapped dalc and ignore owner.
            /// </summary>
            public DataSet GetDataSet<T>(BaseDALC owner, string procedureName, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException
            {
                return dalc.ExecuteStoredProcedure(procedureName, parameters, ref error);
            }

            public bool ExecuteNonQuery<T>(BaseDALC owner, string procedureName, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException
            {
                return dalc.StoreProcedureCallWithinTransaction(procedureName, parameters, ref error);
            }

            /// <summary>
            /// The SQL Server overloads call owner instead of the wrapped dalc, so a null owner
            /// throws NullReferenceException.
            /// </summary>
            public DataSet GetDataSet<T>(BaseDALC owner, string procedureName, List<SqlParameter> parameters, ref T error) where T : WebtelException.WebtelException
            {
                WebtelException.WebtelException carrier = error;
                return owner.ExecuteProcedureMsSql(procedureName, parameters, ref carrier);
            }

            public bool ExecuteNonQuery<T>(BaseDALC owner, string procedureName, List<SqlParameter> parameters, ref T error) where T : WebtelException.WebtelException
            {
                WebtelException.WebtelException carrier = error;
                return owner.ExecuteProcedureinsertMsSql(procedureName, parameters, ref carrier);
            }
        }

        // ---- log helpers, joined to the error object's own log ----

        private static void WriteTrace(WebtelException.WebtelException e, object text) { DalcLog.Info(e, text); }
        /// <summary>
        /// WriteTrace above and these four differ only in level: WriteMessage and ProgressStart log
        /// at Info, and WriteToErrorLog and WriteLines log at Error.
        /// </summary>
        private static void WriteMessage(WebtelException.WebtelException e, object text) { DalcLog.Info(e, text); }
        private static void WriteToErrorLog(WebtelException.WebtelException e, object text) { DalcLog.Error(e, text); }
        private static void ProgressStart(WebtelException.WebtelException e, object text) { DalcLog.Info(e, text); }
        private static void WriteLines(WebtelException.WebtelException e, object text) { DalcLog.Error(e, text); }

        /// <summary>
        /// Each of these one-method classes forwards to DalcLog.Error, except log.WriteToFile,
        /// which uses Info.
        /// </summary>
        private static class LogGST { public static void WriteLogFailureFile(WebtelException.WebtelException e, object text) { DalcLog.Error(e, text); } }
        private static class ExceptionLogger { public static void LogError(WebtelException.WebtelException e, object text) { DalcLog.Error(e, text); } }
        private static class ExceptionFileLog { public static void CreateExceptionLog(WebtelException.WebtelException e, object text) { DalcLog.Error(e, text); } }
        /// <summary>
        /// The exception is turned into text by DalcLog.Format before it is logged at Error.
        /// </summary>
        private static class Logger { public static void LogExceptionMessage(WebtelException.WebtelException e, Exception ex) { DalcLog.Error(e, DalcLog.Format(ex)); } }
        private static class LogHandler { public static void LogError(WebtelException.WebtelException e, object text) { DalcLog.Error(e, text); } }
        private static class log { public static void WriteToFile(WebtelException.WebtelException e, object text) { DalcLog.Info(e, text); } }
        /// <summary>
        /// Utils and GeneralUtility return the formatted text and write nothing.
        /// </summary>
        private static class Utils { public static string ExceptionHandler(Exception ex) { return DalcLog.Format(ex); } }
        private static class GeneralUtility { public static string WriteError(Exception ex) { return DalcLog.Format(ex); } }
        /// <summary>
        /// A null string becomes empty, and each single quote is doubled, so it's becomes it''s.
        /// </summary>
        private static class WebStringUtility { public static string Sanitize(string text) { return (text ?? string.Empty).Replace("'", "''"); } }

        /// <summary>
        /// Each read builds a new ErrorLogWriter; it has no fields, so nothing is shared between
        /// reads.
        /// </summary>
        private ErrorLogWriter ErrorLog { get { return new ErrorLogWriter(); } }

        private sealed class ErrorLogWriter
        {
            /// <summary>
            /// WriteLog logs at Info and Write_Log at Error, and only the underscore tells them
            /// apart.
            /// </summary>
            public void WriteLog(WebtelException.WebtelException e, object text) { DalcLog.Info(e, text); }
            public void Write_Log(WebtelException.WebtelException e, object text) { DalcLog.Error(e, text); }
        }

        private static class ConstantsFunctions
        {
            public static string GetExceptionDetails(Exception ex) { return DalcLog.Format(ex); }
            /// <summary>
            /// Returns the first table, or a new empty DataTable when ds is null or has no tables;
            /// any further tables are dropped.
            /// </summary>
            public static DataTable ConvertDataSetToDataTable(DataSet ds) { return ds != null && ds.Tables.Count > 0 ? ds.Tables[0] : new DataTable(); }
            /// <summary>
            /// A null table counts as 0 records.
            /// </summary>
            public static int TotalNoOfRecords(DataTable table) { return table == null ? 0 : table.Rows.Count; }
            /// <summary>
            /// The index is not checked, so an out-of-range index throws from the Columns indexer.
            /// </summary>
            public static DataColumn GetSpecifieColumn(DataTable table, int index) { return table.Columns[index]; }
            /// <summary>
            /// Renames the existing column in place; no new column is added.
            /// </summary>
            public static void CreateAnyNewSingleColumn(DataColumn column, string name) { column.ColumnName = name; }
        }

        private static class DataSetManager
        {
            public static int ConvertDBtoInt(object value)
            {
                int result;
                // Null, DBNull and any text int.TryParse rejects all give 0. A decimal 12.5
                // becomes "12.5" and fails, and 2147483648 overflows; both return 0, as a real
                // zero would.
                return value == null || value == DBNull.Value || !int.TryParse(Convert.ToString(value), out result) ? 0 : result;
            }
        }

        private static class utility
        {
            public static class DataValidation
            {
                /// <summary>
                /// Same rule as WebStringUtility.Sanitize: null becomes empty and each single quote
                /// is doubled.
                /// </summary>
                public static string ReplaceSingleQuote(string text) { return (text ?? string.Empty).Replace("'", "''"); }
            }
        }

        /// <summary>
        /// Each DALC instance creates four separate FileLog objects, and each of them has its own
        /// BrasatiaException target.
        /// </summary>
        private readonly FileLog objLogFile = new FileLog();
        private readonly FileLog objWebGSTBALLog = new FileLog();
        private readonly FileLog WebGSTTrace = new FileLog();
        private readonly FileLog Existing = new FileLog();

        /// <summary>The log objects the pieces write to; their lines go to this DALC's BrasatiaError.</summary>
        private sealed class FileLog
        {
            /// <summary>
            /// This private target is built per FileLog, so Log, LogError and WebGSTBALLog write to
            /// it and not to any exception the caller holds.
            /// </summary>
            private readonly BrasatiaException.BrasatiaException sink = new BrasatiaException.BrasatiaException();
            /// <summary>
            /// The owner text is put in front of the message, so Log(ClassName, "x") writes
            /// "SaleRegisterMaster_DALC: x".
            /// </summary>
            public void Log(string owner, object text) { DalcLog.Info(sink, owner + ": " + text); }
            public void LogError(string owner, object text) { DalcLog.Error(sink, owner + ": " + text); }
            public void WebGSTBALLog(Exception ex) { DalcLog.Error(sink, DalcLog.Format(ex)); }
            /// <summary>
            /// Unlike the other FileLog writers, WriteSessionLog logs to the exception passed in.
            /// </summary>
            public void WriteSessionLog(WebtelException.WebtelException e, object text) { DalcLog.Info(e, text); }
            /// <summary>
            /// A null exception gives an empty string, and an exception that was never thrown has a
            /// null StackTrace.
            /// </summary>
            public string GetStackTrace(Exception ex) { return ex == null ? string.Empty : ex.StackTrace; }
        }
    }
}
