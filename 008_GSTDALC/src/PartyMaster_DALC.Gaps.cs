/*
 * Gives the PartyMaster_DALC pieces the names they call and routes each one to a shared helper.
 * The names cover constant holders, party-level and database-type aliases, and a table of SQL
 * fragments. Most aliases are equal to PartyMasterLavel or DatabaseType members, so comparisons
 * made through different alias classes agree. The fragment properties throw whenever they are
 * read. The query helpers all forward to DalcQueryRunner, whatever name a piece uses. The log
 * helpers forward to DalcLog.Info or DalcLog.Error, and they write to the error object handed to
 * them, not to any field of their own.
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
    /// What the PartyMaster_DALC pieces call on the class itself and on helpers no file of this
    /// part holds: the party-level and database-type names they compare with (joined to
    /// PartyMasterLavel and DatabaseType), their query/log helpers (joined to BaseDALC through
    /// DalcQueryRunner and DalcLog), and the table of SQL fragments (qryObject).
    /// </summary>
    public partial class PartyMaster_DALC
    {
        /// <summary>The table its conditions read: the party rows under the PMC alias (party_master_child).</summary>
        protected internal override string TableName { get { return "party_master_child"; } }

        /// <summary>
        /// Global is PartyMasterLavel.None and Client is PartyMasterLavel.Company, so a check
        /// against these names is a check against those two enum members.
        /// </summary>
        private static class PartyLevelType
        {
            public const PartyMasterLavel Global = PartyMasterLavel.None;
            public const PartyMasterLavel Client = PartyMasterLavel.Company;
        }

        /// <summary>The view levels GetSpecificPartylist switches on ((int)GlobalPartyLevel).</summary>
        private enum GSPData
        {
            /// <summary>
            /// The members take the integer values of Company and CompanyUnit, so casting a party
            /// level to int and switching on these members picks the matching view.
            /// </summary>
            GstinDataView = (int)PartyMasterLavel.Company,
            DistrictDataView = (int)PartyMasterLavel.CompanyUnit
        }

        /// <summary>
        /// AplicationDataType, Webteldatabasetype and GSTDatabaseType all point at DatabaseType
        /// members, so MYSQL, MySql and MYSQL compare equal to each other across the three classes.
        /// </summary>
        private static class AplicationDataType
        {
            public const DatabaseType MYSQL = DatabaseType.MySql;
            public const DatabaseType SQLSERVER = DatabaseType.MsSql;
        }

        private static class Webteldatabasetype
        {
            public const DatabaseType MySql = DatabaseType.MySql;
            public const DatabaseType MsSql = DatabaseType.MsSql;
        }

        /// <summary>
        /// Only MySql and Oracle are named here, so a test for SQL Server has to go through one of
        /// the other alias classes.
        /// </summary>
        private static class GSTDatabaseType
        {
            public const DatabaseType MYSQL = DatabaseType.MySql;
            public const DatabaseType ORACLE = DatabaseType.Oracle;
        }

        /// <summary>The application kinds GetDataPartylist_RegUnreg tells apart by ApplicationDatatype: this desktop program keeps its data in MySQL, the portal kind in Oracle.</summary>
        private static class ApplicationType
        {
            /// <summary>
            /// A DatabaseType such as MsSql matches neither member, and GetDataPartylist_RegUnreg
            /// then adds no request keys.
            /// </summary>
            public const DatabaseType WINFORM = DatabaseType.MySql;
            public const DatabaseType BHARATKOSH = DatabaseType.Oracle;
        }

        /// <summary>Keys of the request collection: the query to read and the procedure that updates.</summary>
        private static class DbObjectTypes
        {
            /// <summary>
            /// Each of these key constants has its own name as its text, so the dictionary key the
            /// data layer looks up is literally "QUERYOBJECTNAME", "PROCEDUREOBJECTNAME" or
            /// "QUERY".
            /// </summary>
            public const string QUERYOBJECTNAME = "QUERYOBJECTNAME";
        }

        private static class ProcedureParameters
        {
            public const string PROCEDUREOBJECTNAME = "PROCEDUREOBJECTNAME";
        }

        private static class SQLTags
        {
            public const string QUERY = "QUERY";
        }

        private static class ConstVariable
        {
            /// <summary>
            /// This RATE_CODE text is the request key and the result table name that
            /// IsExistParty_InOtherTbl uses.
            /// </summary>
            public const string RATE_CODE = "RATE_CODE";
        }

        private static class CommonColumnName
        {
            /// <summary>
            /// The same RATE_CODE text here serves as the column name read from the first row,
            /// while TABLEINDEXVAL 0 is the position of the result table that IsGSTINExist reads.
            /// </summary>
            public const string RATE_CODE = "RATE_CODE";
            public const int TABLEINDEXVAL = 0;
        }

        private static class WebtelMessages
        {
            /// <summary>
            /// The message keys are plain strings equal to their names.
            /// </summary>
            public const string SuccessMessage = "SuccessMessage";
            public const string ErrorMessage = "ErrorMessage";
        }

        /// <summary>
        /// log.EndMedium passes one of these values, boxed, as the text of an info entry, so the
        /// log records SUCCESS or EXCEPTION.
        /// </summary>
        private enum METHOD_TYPE
        {
            SUCCESS,
            EXCEPTION
        }

        private static class ErrorConstants
        {
            /// <summary>
            /// These are the texts Log.log writes after a query succeeds or fails.
            /// </summary>
            public const string DATA_PROCESSED = "DATA_PROCESSED";
            public const string ERROR = "ERROR";
        }

        /// <summary>
        /// Trace texts are their own names; the SQL names (columns, party types, the 2A date
        /// column) are not part of this source and stop the query that needs them.
        /// </summary>
        private static class Constants
        {
            /// <summary>
            /// Only these four members can be read without an exception; each one is its own name
            /// as text.
            /// </summary>
            public const string DB_DATA_ARRIVED = "DB_DATA_ARRIVED";
            public const string FaildToGet = "FaildToGet";
            public const string METHOD_END = "METHOD_END";
            public const string METHOD_ERROR = "METHOD_ERROR";
            /// <summary>
            /// Reading SALE, PURCHASE, the column names or the 2A date column throws the exception
            /// built by qryObject.Hidden, so a query that concatenates one fails before it reaches
            /// the database.
            /// </summary>
            public static string SALE { get { throw qryObject.Hidden(); } }
            public static string PURCHASE { get { throw qryObject.Hidden(); } }
            public static string SP_GSTR1PARTYMASTER_COLUMN_ASSESSEECODE { get { throw qryObject.Hidden(); } }
            public static string SP_GSTR1PARTYMASTER_COLUMN_ASSESSEEID { get { throw qryObject.Hidden(); } }
            public static string SP_GSTR1PARTYMASTER_COLUMN_PARTYMASTERTYPE { get { throw qryObject.Hidden(); } }
            public static string gstr2ATransactionDatecolumn { get { throw qryObject.Hidden(); } }
        }

        /// <summary>
        /// The encoded table is not part of this source; this loader exists only so that its callers
        /// compile. SQLQuery is the key the fragments are stored under and ErrorOccurred a trace text.
        /// </summary>
        private static class qryObject
        {
            public const string SQLQuery = "SQLQuery";
            public const string ErrorOccurred = "ErrorOccurred";
            /// <summary>
            /// Every property from here to the end of the class throws on get, so any code path
            /// that reads one fails with NotSupportedException, and the catch block in that caller
            /// gets it.
            /// </summary>
            public static string ANX_FinancialMonth { get { throw Hidden(); } }
            public static string ANX_FinancialYear { get { throw Hidden(); } }
            public static string ANX_Premisesid { get { throw Hidden(); } }
            public static string ANX_QueryEnd { get { throw Hidden(); } }
            public static string DistrictViewQueryEnd { get { throw Hidden(); } }
            public static string FinancialMonth { get { throw Hidden(); } }
            public static string FinancialYear { get { throw Hidden(); } }
            public static string FinancialYearView { get { throw Hidden(); } }
            public static string GSTINViewQueryEnd { get { throw Hidden(); } }
            public static string GSTR1DistrictViewQueryEnd { get { throw Hidden(); } }
            public static string GSTR2DistrictViewQueryEnd { get { throw Hidden(); } }
            public static string InterstateQueryEnd { get { throw Hidden(); } }
            public static string InterstateViewQueryEnd { get { throw Hidden(); } }
            public static string LiabilityDistrictViewQueryEnd { get { throw Hidden(); } }
            public static string PremisesCondition { get { throw Hidden(); } }
            public static string PremisesConditionView { get { throw Hidden(); } }
            public static string Premisesid { get { throw Hidden(); } }
            public static string PremisesidView { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_B2BUnion { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_DistrictUnion { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTINUnion { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR1 { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR1_DistrictView { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR1_DistrictView_pr { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR1_District_KVatView { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR1_Districtview_pr { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR1_GSTINView { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR1_Interstate_view { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR1_Interstate_view_pr { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR1_KVatUnion { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR1_KVat_Interstate_view_pr { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR1_Union_pr { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR1_pr { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR2 { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR2_DistrictView_pr { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR2_GSTINView { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR2_GSTINView_pr { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR2_Interstate_view_pr { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR2_Union_pr { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_GSTR2_pr { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_liabilitydetail { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_liabilitydetail_DistrictView_pr { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_liabilitydetail_GSTINView { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_liabilitydetail_Interstate_view_pr { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_liabilitydetail_Union { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_liabilitydetail_Union_pr { get { throw Hidden(); } }
            public static string ProcedureOUTUSR_PARTY_liabilitydetail_pr { get { throw Hidden(); } }
            public static string Procedure_ANX1_HSNSACMaster { get { throw Hidden(); } }
            public static string Procedure_ANX2_HSNlist { get { throw Hidden(); } }

            /// <summary>
            /// Hidden returns a new exception rather than throwing it, and each property getter
            /// throws what it returns, so every failing read gets its own instance.
            /// </summary>
            internal static Exception Hidden()
            {
                return new NotSupportedException("The party-list SQL fragments are not part of this source.");
            }
        }

        // ---- query helpers, joined to BaseDALC ----

        private DataSet GetDataBySQLProc(IDictionary queries, ref BrasatiaException.BrasatiaException error)
        {
            // GetDataBySQLProc, SelectDataset and SelectDataSetProcedureWithWhereCondition make
            // the same call, so the name a piece picks does not change how its dictionary is run.
            return DalcQueryRunner.Select(this, queries, ref error);
        }

        private DataSet SelectDataset(IDictionary queries, ref BrasatiaException.BrasatiaException error)
        {
            return DalcQueryRunner.Select(this, queries, ref error);
        }

        private DataSet SelectDataSetProcedureWithWhereCondition(IDictionary queries, ref BrasatiaException.BrasatiaException error)
        {
            return DalcQueryRunner.Select(this, queries, ref error);
        }

        /// <summary>
        /// SQLExecuteNonquery and ExecuteQuery are identical; each returns the bool from
        /// DalcQueryRunner.Execute for one statement.
        /// </summary>
        private bool SQLExecuteNonquery(string statement, ref BrasatiaException.BrasatiaException error)
        {
            return DalcQueryRunner.Execute(this, statement, ref error);
        }

        private bool ExecuteQuery(string statement, ref BrasatiaException.BrasatiaException error)
        {
            return DalcQueryRunner.Execute(this, statement, ref error);
        }

        /// <summary>
        /// This overload takes a whole list of statements and a WebtelException instead of a
        /// BrasatiaException.
        /// </summary>
        private bool SaveData(List<string> statements, ref WebtelException.WebtelException error)
        {
            return DalcQueryRunner.Execute(this, statements, ref error);
        }

        /// <summary>The data-access helper objects the pieces call (lw, zw, XM, DBAccess, DataRepository, dbTransaction).</summary>
        private static class DataAccess
        {
            /// <summary>
            /// The three Select overloads differ by argument type: a dictionary goes to
            /// DalcQueryRunner.Select, and a procedure name with MySqlParameter or SqlParameter
            /// values goes to the matching Procedure overload.
            /// </summary>
            public static DataSet Select(BaseDALC dalc, IDictionary queries, ref BrasatiaException.BrasatiaException error)
            {
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }

            public static DataSet Select(BaseDALC dalc, string procedureName, List<MySqlParameter> parameters, ref BrasatiaException.BrasatiaException error)
            {
                return DalcQueryRunner.Procedure(dalc, procedureName, parameters, ref error);
            }

            public static DataSet Select(BaseDALC dalc, string procedureName, List<SqlParameter> parameters, ref BrasatiaException.BrasatiaException error)
            {
                return DalcQueryRunner.Procedure(dalc, procedureName, parameters, ref error);
            }

            /// <summary>
            /// A fresh BrasatiaException is assigned before forwarding, as out requires, so the
            /// caller's error object is always replaced. The request is then run through Select,
            /// like the read helpers.
            /// </summary>
            public static DataSet SaveData(BaseDALC dalc, IDictionary queries, out BrasatiaException.BrasatiaException error)
            {
                error = new BrasatiaException.BrasatiaException();
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }

            /// <summary>
            /// ExecuteDataSet and GetDataSetWithParam take a WebtelException and both forward to
            /// the same Select call.
            /// </summary>
            public static DataSet ExecuteDataSet(BaseDALC dalc, IDictionary queries, ref WebtelException.WebtelException error)
            {
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }

            public static DataSet GetDataSetWithParam(BaseDALC dalc, IDictionary queries, ref WebtelException.WebtelException error)
            {
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }
        }

        /// <summary>
        /// Each one-line class gives a piece the name it calls and forwards unchanged to
        /// DataAccess; for example, DataRepository.ExecuteDataSet in the name-search file ends in
        /// DalcQueryRunner.Select.
        /// </summary>
        private static class RequestSelect { public static DataSet Select(BaseDALC d, IDictionary q, ref BrasatiaException.BrasatiaException e) { return DataAccess.Select(d, q, ref e); } }
        private static class MySqlProcedureSelect { public static DataSet Select(BaseDALC d, string p, List<MySqlParameter> a, ref BrasatiaException.BrasatiaException e) { return DataAccess.Select(d, p, a, ref e); } }
        private static class SqlProcedureSelect { public static DataSet Select(BaseDALC d, string p, List<SqlParameter> a, ref BrasatiaException.BrasatiaException e) { return DataAccess.Select(d, p, a, ref e); } }
        private static class DBAccess { public static DataSet SaveData(BaseDALC d, IDictionary q, out BrasatiaException.BrasatiaException e) { return DataAccess.SaveData(d, q, out e); } }
        private static class DataRepository { public static DataSet ExecuteDataSet(BaseDALC d, IDictionary q, ref WebtelException.WebtelException e) { return DataAccess.ExecuteDataSet(d, q, ref e); } }
        private static class dbTransaction { public static DataSet GetDataSetWithParam(BaseDALC d, IDictionary q, ref WebtelException.WebtelException e) { return DataAccess.GetDataSetWithParam(d, q, ref e); } }

        /// <summary>The Oracle path builds its entity commands as the SQL Server path does (SetupDALC.SetObjInsert).</summary>
        private static class OraSetup
        {
            /// <summary>
            /// The bool result and the filled command come from SetupDALC.SetObjInsert; the command
            /// is passed by ref, so the caller sees whatever that method assigns.
            /// </summary>
            public static bool ins_update_delete_GSTDataManager(GSTEntity.EntityBaseNew entity, ref SqlCommand command)
            {
                return SetupDALC.SetObjInsert(entity, ref command);
            }
        }

        private static class DALCollector
        {
            /// <summary>
            /// Each call returns a new SqlCommand with no connection or text set here.
            /// </summary>
            public static SqlCommand getDatabaseCommand()
            {
                return new SqlCommand();
            }
        }

        // ---- log helpers, joined to the error object's own log ----

        private static class arrayLogWriter { public static void push(WebtelException.WebtelException e, object text) { DalcLog.Info(e, text); } }
        /// <summary>
        /// Info or Error depends only on which helper is called: arrayLogWriter.push, ConstantLog,
        /// Log.log, log.EndMedium and logger.LogInfo write info, while LogWriter, Log2File,
        /// ErrorHandling_DALC, logger.LogError and ErrorLogAndMessage write errors.
        /// </summary>
        private static class LogWriter { public static void CatchException(WebtelException.WebtelException e, object text) { DalcLog.Error(e, text); } }
        private static class exceptionFormat { public static string FormatException(Exception ex) { return DalcLog.Format(ex); } }
        private static class log { public static void EndMedium(WebtelException.WebtelException e, METHOD_TYPE type) { DalcLog.Info(e, type); } }
        private static class Log2File { public static void WriteIntoLogFile(WebtelException.WebtelException e, object text) { DalcLog.Error(e, text); } }
        private static class ConstantLog { public static void Log(WebtelException.WebtelException e, object text) { DalcLog.Info(e, text); } }
        private static class LogHandler { public static string ExceptionLog(Exception ex) { return DalcLog.Format(ex); } }
        private static class ErrorHandling_DALC { public static void LogHandler(WebtelException.WebtelException e, object text) { DalcLog.Error(e, text); } }
        private static class Log { public static void log(WebtelException.WebtelException e, object text) { DalcLog.Info(e, text); } }
        /// <summary>
        /// Converts through Convert.ToString and then int.TryParse, falling back to 0. For example,
        /// "42" gives 42, while "12.5", "Sales" and null give 0.
        /// </summary>
        private static class ManipulationUtility { public static int iIntEx(object value) { int result; return int.TryParse(Convert.ToString(value), out result) ? result : 0; } }

        private static class ExceptionUtility
        {
            /// <summary>
            /// Returns the exception unchanged, so LogException formats exactly what was caught.
            /// </summary>
            public static Exception GetDotNetOrDbException(Exception ex) { return ex; }
            /// <summary>
            /// The exception is formatted by DalcLog.Format and recorded as an error entry on e.
            /// </summary>
            public static void LogException(WebtelException.WebtelException e, Exception ex) { DalcLog.Error(e, DalcLog.Format(ex)); }
            public static string FormatErrorMessage(Exception ex) { return DalcLog.Format(ex); }
        }

        private static class logger
        {
            public static void LogInfo(WebtelException.WebtelException e, object text) { DalcLog.Info(e, text); }
            public static void LogError(WebtelException.WebtelException e, object text) { DalcLog.Error(e, text); }
        }

        /// <summary>The trace names the method that logs, as the file name of a trace line.</summary>
        private string Getfilename()
        {
            // GetType returns the runtime type, so an instance of a derived class would log under
            // that class's name.
            return GetType().Name;
        }

        /// <summary>
        /// Each DALC instance holds its own ExceptionSetter, and the setter keeps no state.
        /// </summary>
        private readonly ExceptionSetter _webtelException = new ExceptionSetter();

        private sealed class ExceptionSetter
        {
            public void SetException(WebtelException.WebtelException e, string code)
            {
                // A null error object is skipped silently; otherwise any earlier ErrorNo is
                // overwritten with code.
                if (e != null)
                    e.ErrorNo = code;
            }
        }

        private void ErrorLogAndMessage(WebtelException.WebtelException e, string text)
        {
            // Only an error log entry is written; no message or error number is set on e.
            DalcLog.Error(e, text);
        }
    }
}
