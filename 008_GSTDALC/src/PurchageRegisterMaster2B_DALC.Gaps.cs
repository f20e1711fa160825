/*
 * Gives the purchase-register DALC the helper names its query code calls, each reduced to a thin
 * forwarder. Every query helper ends in Select or Procedure, which pass the DALC and a
 * WebtelException to DalcQueryRunner. Procedure texts marked with $ go through RunMarkedText to
 * DalcCommandRunner on the instance's own mysqlcon connection. The insert-batch helpers wrap
 * clsMySQLDatabaseUtil's open, transaction and close calls but enforce no order between them. All
 * log and format helpers forward to DalcLog. Constant holders supply column, table and operator
 * names, and reading any throwing property stops the query that reads it.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTUtility;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// What the PurchageRegisterMaster2B_DALC pieces call on the class itself and on helpers no
    /// file of this part holds: their query, procedure and transaction helpers (joined to BaseDALC
    /// through DalcQueryRunner and DalcCommandRunner, and to this class's MySQL connection), their
    /// log helpers (joined to the error object through DalcLog), the names and keys they build
    /// statements from, and the statement texts that are not part of this source (reading one
    /// throws NotSupportedException, so the query that needs it stops there).
    /// </summary>
    public partial class PurchageRegisterMaster2B_DALC
    {
        /// <summary>
        /// Builds the exception and leaves throwing it to the caller, so the stack trace starts at
        /// the getter that was read. The name goes into the message so the log shows which text was
        /// asked for.
        /// </summary>
        internal static NotSupportedException NotPartOfSource(string name)
        {
            return new NotSupportedException("The text " + name + " is not part of this source.");
        }

        // ---- query runners ----

        private static DataSet Select<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException
        {
            // A ref argument must match its parameter type exactly, so a ref T cannot be passed
            // where DalcQueryRunner expects ref WebtelException, and a local of the base type
            // carries it instead. If DalcQueryRunner assigns a new object to carrier, that object
            // is not copied back to error. The caller keeps its own object and sees only changes
            // made to that object's members.
            WebtelException.WebtelException carrier = error;
            return DalcQueryRunner.Select(dalc, queries, ref carrier);
        }

        private static DataSet Procedure<T>(BaseDALC dalc, string procedureName, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException
        {
            // Same carrier pattern as Select, for stored procedures. The name and parameter list
            // go through unchanged, so the parameter names must already be in the form
            // DalcQueryRunner expects.
            WebtelException.WebtelException carrier = error;
            return DalcQueryRunner.Procedure(dalc, procedureName, parameters, ref carrier);
        }

        /// <summary>
        /// These four instance names all run the same Select on this DALC, so which one a caller
        /// uses makes no difference to the result.
        /// </summary>
        private DataSet GetDataset<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(this, queries, ref error); }
        private DataSet getDataSetForQueries<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(this, queries, ref error); }
        private DataSet ExecuteQueriesWith_Return_DataSet<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(this, queries, ref error); }
        private DataSet Get_Month_Comparision_2BRecords<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(this, queries, ref error); }

        /// <summary>
        /// The static helper classes take the DALC as an argument because a static method has no
        /// this. The DALC passed in is the one whose connection runs the queries.
        /// </summary>
        private static class mobjCommonFunction_DALC
        {
            public static DataSet FillListDataSet<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(dalc, queries, ref error); }

            /// <summary>
            /// Writes the rows the DALC holds for the operation. This class keeps no rows between
            /// calls, so there is nothing to write: the call reports that and returns false.
            /// </summary>
            public static bool InsertData_DataTabletoDB<T>(BaseDALC dalc, string operation, ref T error) where T : WebtelException.WebtelException
            {
                // Nothing is thrown, so the false return is the only signal a caller gets. The
                // logged line starts with the operation text, for example "Save: no rows are held
                // for this operation."
                DalcLog.Error(error, operation + ": no rows are held for this operation.");
                return false;
            }
        }

        /// <summary>
        /// BaseFactoryDALC, DBAgent, obj_Sqlhelper and CoreDb differ only in name. Each forwards
        /// its query collection to Select unchanged.
        /// </summary>
        private static class BaseFactoryDALC
        {
            public static DataSet ExecuteSelectDataSet<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(dalc, queries, ref error); }
        }

        private static class DBAgent
        {
            public static DataSet ExecuteDataSet<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(dalc, queries, ref error); }
        }

        private static class obj_Sqlhelper
        {
            public static DataSet ExecuteDataSet<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(dalc, queries, ref error); }
        }

        private static class CoreDb
        {
            public static DataSet FetchRecords<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(dalc, queries, ref error); }
        }

        private static class A_DataAccess
        {
            /// <summary>Runs the collection; the caller gets a new error object back.</summary>
            public static DataSet ExecuteDataSet<T>(BaseDALC dalc, IDictionary queries, out T error) where T : WebtelException.WebtelException, new()
            {
                // The new() constraint lets the method create the error object itself, so the out
                // argument is assigned before Select runs. Any object the caller held in that
                // variable before the call is replaced.
                error = new T();
                return Select(dalc, queries, ref error);
            }
        }

        private static class UtilityManager
        {
            public static DataSet QueryResult<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(dalc, queries, ref error); }
            /// <summary>
            /// Each call hands out a fresh list, so two queries never share parameters.
            /// CreateParameter keeps the name exactly as given, including a leading $, which
            /// RunMarkedText later rewrites to @.
            /// </summary>
            public static List<MySqlParameter> GetMySqlParameterList() { return new List<MySqlParameter>(); }
            public static MySqlParameter CreateParameter(string name, object value) { return new MySqlParameter(name, value); }
            public static void AddMySqlParameter(List<MySqlParameter> parameters, MySqlParameter parameter) { parameters.Add(parameter); }
        }

        private static class m_objCommonFunctions
        {
            /// <summary>
            /// RunSqlDataSetWithMultipleCondition goes to Select and RunProcedureDS goes to
            /// Procedure. The second passes the procedure name and parameters through untouched.
            /// </summary>
            public static DataSet RunSqlDataSetWithMultipleCondition<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException { return Select(dalc, queries, ref error); }
            public static DataSet RunProcedureDS<T>(BaseDALC dalc, string procedureName, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException { return Procedure(dalc, procedureName, parameters, ref error); }
        }

        private static class MYSQLDBConnectivity
        {
            /// <summary>
            /// Same path as RunProcedureDS; only the name differs.
            /// </summary>
            public static DataSet ExecuteMySQLStoreProcecdure_With_Name_and_return_Dataset<T>(BaseDALC dalc, string procedureName, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException { return Procedure(dalc, procedureName, parameters, ref error); }
        }

        /// <summary>Runs a procedure-call text whose parameters are marked $NAME (MySQL's marker is @NAME).</summary>
        private DataSet RunMarkedText<T>(string text, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException
        {
            // Copies the parameters into a new list instead of renaming them in place, so the
            // caller's objects keep their $ names and can be reused. Replace changes every $, not
            // only a leading one: "$2AMonthFrom" becomes "@2AMonthFrom", and "A$B" would become
            // "A@B".
            List<MySqlParameter> bound = new List<MySqlParameter>();
            foreach (MySqlParameter parameter in parameters)
                bound.Add(new MySqlParameter(parameter.ParameterName.Replace("$", "@"), parameter.Value));
            // The text gets the same blanket $ to @ rewrite, including any $ inside a quoted
            // literal in the call. The result is filled into one table named "Table". error is
            // passed by value, so DalcCommandRunner can change its members but not replace it.
            // mysqlcon and AppDatabasetype are instance members, which is why this method is not
            // static.
            return DalcCommandRunner.Fill(mysqlcon, AppDatabasetype, new[] { text.Replace("$", "@") }, new[] { "Table" }, bound, error);
        }

        private static class MYSqlHelper
        {
            /// <summary>
            /// Takes the concrete DALC rather than BaseDALC because RunMarkedText needs that
            /// instance's connection and database type.
            /// </summary>
            public static DataSet ExecuteDataset<T>(PurchageRegisterMaster2B_DALC dalc, string text, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException { return dalc.RunMarkedText(text, parameters, ref error); }
        }

        // ---- connection and transaction of the insert batch ----

        private static bool OpenMYSQLConnection(clsMySQLDatabaseUtil connection) { return connection != null && connection.SetConnection(); }
        /// <summary>
        /// Unlike OpenMYSQLConnection, the transaction helpers do not check for null, so a null
        /// connection causes a NullReferenceException here rather than a false return.
        /// </summary>
        private static bool StartTrans(clsMySQLDatabaseUtil connection) { return connection.StartTransaction(); }
        private static bool CommitTrans(clsMySQLDatabaseUtil connection) { return connection.CommitTransaction(); }
        private static bool RollBackTrans(clsMySQLDatabaseUtil connection) { return connection.RollBackTransaction(); }
        /// <summary>
        /// A null connection counts as already closed and returns true, so a close after a failed
        /// open still reports success.
        /// </summary>
        private static bool CloseMYSQLConnection(clsMySQLDatabaseUtil connection) { return connection == null || connection.CloseConnection(); }

        /// <summary>Runs the statement, then the id query (SELECT LAST_INSERT_ID()) on the same connection, and returns its value.</summary>
        private static object ExecuteScalar(clsMySQLDatabaseUtil connection, MySqlCommand command, string idQuery)
        {
            // The non-query's own return value is ignored, and the id is read only through
            // idQuery. Both commands run on the same connection object, because MySQL keeps
            // LAST_INSERT_ID per connection. Running the id query elsewhere would not report this
            // insert.
            connection.ExecuteNonQuery(command);
            // The id command is new, so it carries none of the insert's parameters. Its
            // CommandType is set to Text explicitly.
            MySqlCommand idCommand = new MySqlCommand(idQuery);
            idCommand.CommandType = CommandType.Text;
            return connection.ExecuteScalar(idCommand);
        }

        /// <summary>Reads the id a scalar returned; true when it is a number.</summary>
        private static bool ChkForScalarInsert(object value, ref long id)
        {
            // Null and DBNull both mean no id. In that case id keeps whatever value the caller
            // passed in.
            if (value == null || value == DBNull.Value)
                return false;
            long parsed;
            // Reading through the string form accepts any integer type the provider returns; a
            // UInt64 42 becomes 42. A value such as 3.5, or one above long.MaxValue, fails to
            // parse and returns false with id unchanged.
            if (!long.TryParse(Convert.ToString(value), out parsed))
                return false;
            id = parsed;
            return true;
        }

        private static int GetListCount(ICollection list)
        {
            // A null list counts as 0, so callers can compare counts without a separate null
            // check.
            return list == null ? 0 : list.Count;
        }

        private static string MsgErrorMessage(WebtelException.WebtelException error)
        {
            // Returns null when there is no error object. m_objGenericException.GetExceptionMsg
            // returns an empty string in that case, so the two helpers should not be mixed in one
            // comparison.
            return error == null ? null : error.ErrorMessage;
        }

        /// <summary>True when the message is the given one (it starts with that text).</summary>
        private static bool FuncNullRet(string message, string text)
        {
            // The match is an ordinal prefix test: "Timeout expired" matches "Timeout", but
            // "timeout expired" does not. A null on either side gives false.
            return message != null && text != null && message.StartsWith(text, StringComparison.Ordinal);
        }

        /// <summary>The insert batch's messages: an error message is kept as the error object's message (MsgErrorMessage reads it back).</summary>
        private static class bcp
        {
            public static void PrintErrorMessage(WebtelException.WebtelException error, string text)
            {
                // With a null error object the message is still logged but cannot be stored.
                // MsgErrorMessage then returns null, and FuncNullRet cannot match it.
                if (error != null)
                    error.ErrorMessage = text;
                DalcLog.Info(error, text);
            }

            /// <summary>
            /// A non-error message is only logged and leaves ErrorMessage as it was, so an earlier
            /// error message survives it.
            /// </summary>
            public static void PrintNonErrorMessage(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }
            /// <summary>
            /// Returns the formatted text without logging it; the caller decides where it goes.
            /// </summary>
            public static string PrintErrorExceptionMessage(Exception ex) { return DalcLog.Format(ex); }
        }

        // ---- names and keys ----

        /// <summary>Columns of the return tables (their own names).</summary>
        private static class OracleField
        {
            /// <summary>
            /// Each value equals its constant's name, and the value is what reaches the SQL text.
            /// Changing a value renames the column in every statement built from it.
            /// </summary>
            public const string ASSESSEE_CODE = "ASSESSEE_CODE";
            public const string PREMISES_CODE = "PREMISES_CODE";
            public const string PREMISES_PURCHASE_INVOICE_ID = "PREMISES_PURCHASE_INVOICE_ID";
            public const string RETURN_FROM_MONTH = "RETURN_FROM_MONTH";
            public const string RETURN_FROM_YEAR = "RETURN_FROM_YEAR";
            public const string SUBMISSION_MODE = "SUBMISSION_MODE";
            public const string TAX_PAYABLE = "TAX_PAYABLE";
            public const string TAX_PERIOD = "TAX_PERIOD";
            public const string TAX_TYPE_VALUE = "TAX_TYPE_VALUE";
        }

        /// <summary>The return tables (their own names).</summary>
        private static class OracleTable
        {
            /// <summary>
            /// As with the columns, the value is the table name written into the statement, so it
            /// must match the database exactly.
            /// </summary>
            public const string IPRLN = "IPRLN";
            public const string IPRMST = "IPRMST";
            public const string ISDPRLN = "ISDPRLN";
            public const string ISDPRMST = "ISDPRMST";
            public const string ISDTRN = "ISDTRN";
            public const string PRLN2B = "PRLN2B";
            public const string PRMST2B = "PRMST2B";
            public const string PRTRN2B = "PRTRN2B";
        }

        private static class CommaCharacters
        {
            /// <summary>
            /// AND carries its own spaces so conditions join directly: "A=1" + AND + "B=2" gives
            /// "A=1 AND B=2". COMMA, EQUALS and NOT_EQUALS have no padding.
            /// </summary>
            public const string COMMA = ",";
            public const string EQUALS = "=";
            public const string NOT_EQUALS = "<>";
            public const string AND = " AND ";
        }

        /// <summary>Small numbers by name; the query numbers and cut-over years are not part of this source.</summary>
        private static class NumericConstants
        {
            /// <summary>
            /// FIVE, ONE, SEVEN and THREE are compile-time constants. The other members are
            /// properties whose getters throw, so a query that reads one fails when it runs, not
            /// when it compiles.
            /// </summary>
            public const int FIVE = 5;
            public static int ISD_QUERY_NO_61 { get { throw NotPartOfSource("NumericConstants.ISD_QUERY_NO_61"); } }
            public static int ISD_QUERY_NO_62 { get { throw NotPartOfSource("NumericConstants.ISD_QUERY_NO_62"); } }
            public const int ONE = 1;
            public const int SEVEN = 7;
            public const int THREE = 3;
            public static int TWENTY_THOUASND_THIRTEEN { get { throw NotPartOfSource("NumericConstants.TWENTY_THOUASND_THIRTEEN"); } }
            public static int TWENTY_THOUASND_THIRTEEN_THIRTY { get { throw NotPartOfSource("NumericConstants.TWENTY_THOUASND_THIRTEEN_THIRTY"); } }
            public static int TWENTY_THOUASND_THIRTEEN_TWENTY_NINE { get { throw NotPartOfSource("NumericConstants.TWENTY_THOUASND_THIRTEEN_TWENTY_NINE"); } }
        }

        /// <summary>The select template of a return table (not part of this source).</summary>
        private static string FormateSelectQueryS(string tableName)
        {
            // The table name is put into the message, so the log shows which template was asked
            // for, for example FormateSelectQueryS(PRMST2B).
            throw NotPartOfSource("FormateSelectQueryS(" + tableName + ")");
        }

        /// <summary>The comparison procedures (not part of this source).</summary>
        private static class FENMEROConstants
        {
            /// <summary>
            /// The name is read when the procedure call's arguments are evaluated, so the exception
            /// comes before the call is made.
            /// </summary>
            public static string PROC_GSTR2B_CR_LIST_MISSING_PURTRAN_MONTH { get { throw NotPartOfSource("FENMEROConstants.PROC_GSTR2B_CR_LIST_MISSING_PURTRAN_MONTH"); } }
            public static string PROC_GSTR2B_DR_GSTIN_COMPARISION { get { throw NotPartOfSource("FENMEROConstants.PROC_GSTR2B_DR_GSTIN_COMPARISION"); } }
            public static string Proc_GSTR2B_COMAPRISION_SUMMARY_MONTHWISE_COMPARISION { get { throw NotPartOfSource("FENMEROConstants.Proc_GSTR2B_COMAPRISION_SUMMARY_MONTHWISE_COMPARISION"); } }
            public static string Proc_GSTR2B_CR_HAVINGGSTIN_COMPARISION { get { throw NotPartOfSource("FENMEROConstants.Proc_GSTR2B_CR_HAVINGGSTIN_COMPARISION"); } }
            public static string Proc_GSTR2B_CR_HAVINGGSTIN_COMPARISION_REMAINING { get { throw NotPartOfSource("FENMEROConstants.Proc_GSTR2B_CR_HAVINGGSTIN_COMPARISION_REMAINING"); } }
            public static string Proc_GSTR2B_GROSS_MISSING_PURTRAN_MONTHWISE_COMAPRISION { get { throw NotPartOfSource("FENMEROConstants.Proc_GSTR2B_GROSS_MISSING_PURTRAN_MONTHWISE_COMAPRISION"); } }
            public static string Proc_GSTR2B_GROSS_MISSING_PURTRAN_MONTH_COMAPRISION { get { throw NotPartOfSource("FENMEROConstants.Proc_GSTR2B_GROSS_MISSING_PURTRAN_MONTH_COMAPRISION"); } }
            public static string Proc_GSTR2B_GROSS_MISSING_PURTRAN_MONTH_COMAPRISION_GSTIN { get { throw NotPartOfSource("FENMEROConstants.Proc_GSTR2B_GROSS_MISSING_PURTRAN_MONTH_COMAPRISION_GSTIN"); } }
        }

        private static class GSTRDataQueries
        {
            /// <summary>
            /// These getters throw in the same way, so any list query built on one ends in
            /// NotSupportedException as soon as its text is read.
            /// </summary>
            public static string GetInward2BInvoiceslistforApprInwardWt { get { throw NotPartOfSource("GSTRDataQueries.GetInward2BInvoiceslistforApprInwardWt"); } }
            public static string GetInwardInvoicesGetCarryForwardDataBeforeWt { get { throw NotPartOfSource("GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataBeforeWt"); } }
            public static string GetInwardInvoicesGetCarryForwardDataMonthWt { get { throw NotPartOfSource("GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataMonthWt"); } }
            public static string GetInwardInvoicesGetCarryForwardDataPreYearMonthWt { get { throw NotPartOfSource("GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataPreYearMonthWt"); } }
            public static string GetInwardInvoicesGetCarryForwardDataPreYearWt { get { throw NotPartOfSource("GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataPreYearWt"); } }
            public static string GetInwardInvoicesGetCarryForwardDataTableWt { get { throw NotPartOfSource("GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataTableWt"); } }
            public static string GetInwardInvoicesGetCarryForwardDataWt { get { throw NotPartOfSource("GSTRDataQueries.GetInwardInvoicesGetCarryForwardDataWt"); } }
            public static string GetInwardInvoiceslistByROIwithfilterscarryit { get { throw NotPartOfSource("GSTRDataQueries.GetInwardInvoiceslistByROIwithfilterscarryit"); } }
            public static string GetInwardInvoiceslistByROIwithfilterscarrytotalit { get { throw NotPartOfSource("GSTRDataQueries.GetInwardInvoiceslistByROIwithfilterscarrytotalit"); } }
        }

        /// <summary>
        /// These are members of the class itself, so the query code reads them without a qualifier.
        /// Reading any of them throws.
        /// </summary>
        private static string Get_PurchageRegisterDRCRSettled2B { get { throw NotPartOfSource("Get_PurchageRegisterDRCRSettled2B"); } }
        private static string Get_PurchageRegisterDRCRSettled2B_N { get { throw NotPartOfSource("Get_PurchageRegisterDRCRSettled2B_N"); } }
        private static string Get_PurchageRegisterDRCRSettled2B_SEZGST { get { throw NotPartOfSource("Get_PurchageRegisterDRCRSettled2B_SEZGST"); } }
        private static string Get_PurchageRegisterDRCRSettled2B_SEZGST_N { get { throw NotPartOfSource("Get_PurchageRegisterDRCRSettled2B_SEZGST_N"); } }
        private static string Get_PurchageRegisterDRCRSettled2B_SEZIMPG { get { throw NotPartOfSource("Get_PurchageRegisterDRCRSettled2B_SEZIMPG"); } }
        private static string Get_PurchageRegisterDRCRSettled2B_SEZIMPG_N { get { throw NotPartOfSource("Get_PurchageRegisterDRCRSettled2B_SEZIMPG_N"); } }
        private static string Get_PurchageRegisterSettled2B { get { throw NotPartOfSource("Get_PurchageRegisterSettled2B"); } }
        private static string Get_PurchageRegisterSettled2B_N { get { throw NotPartOfSource("Get_PurchageRegisterSettled2B_N"); } }
        private static string Get_PurchageRegisterSettled2B_SEZGST { get { throw NotPartOfSource("Get_PurchageRegisterSettled2B_SEZGST"); } }
        private static string Get_PurchageRegisterSettled2B_SEZGST_N { get { throw NotPartOfSource("Get_PurchageRegisterSettled2B_SEZGST_N"); } }
        private static string Get_PurchageRegisterSettled2B_SEZIMPG { get { throw NotPartOfSource("Get_PurchageRegisterSettled2B_SEZIMPG"); } }
        private static string Get_PurchageRegisterSettled2B_SEZIMPG_N { get { throw NotPartOfSource("Get_PurchageRegisterSettled2B_SEZIMPG_N"); } }
        private static string Get_PurchaseRegisterDRCRSettledDocument_N { get { throw NotPartOfSource("Get_PurchaseRegisterDRCRSettledDocument_N"); } }
        private static string Get_PurchaseRegisterDRCRSettledDocument_N1 { get { throw NotPartOfSource("Get_PurchaseRegisterDRCRSettledDocument_N1"); } }
        private static string Get_PurchaseRegisterSettledDocument_N { get { throw NotPartOfSource("Get_PurchaseRegisterSettledDocument_N"); } }
        private static string Get_PurchaseRegisterSettledDocument_N1 { get { throw NotPartOfSource("Get_PurchaseRegisterSettledDocument_N1"); } }

        /// <summary>Result keys of the comparison queries.</summary>
        private enum LstStoreProcedure
        {
            /// <summary>
            /// No values are given, so members count from 0 in declaration order. Inserting a
            /// member shifts the numbers of those after it wherever the number, not the name, is
            /// kept.
            /// </summary>
            GSTR2B_COMAPRISION_SUMMARY_MONTHWISE_COMPARISION,
            GSTR2B_CR_GSTIN_COMPARISION,
            GSTR2B_CR_HAVINGGSTIN_COMPARISION,
            GSTR2B_CR_HAVINGGSTIN_COMPARISION_REMAINING_DRCR,
            GSTR2B_CR_HAVINGGSTIN_LAST_YEAR_COMPARISION,
            GSTR2B_CR_NOGSTIN_COMPARISION,
            GSTR2B_DR_GSTIN_COMPARISION,
            GSTR2B_DR_NOGSTIN_COMPARISION,
            GSTR2B_GROSS_MISSING_PURTRAN_MONTHWISE_COMAPRISION
        }

        /// <summary>Result keys of the purchase-register queries.</summary>
        private enum QueryObjectName
        {
            /// <summary>
            /// Numbered from 0 in the same implicit way as LstStoreProcedure, so the same care
            /// applies when adding members.
            /// </summary>
            GETPARTYDETAILS_BY_MONTH_AND_TRANSACTIONTYPE,
            PARTYWITHINVOICEWITHREVERSECHARGE,
            PARTYWITHINVOICEWITHREVERSECHARGE_COMPOSITION,
            SELECT2B_INVOICE_TRADERCODE,
            SELECT2B_INVOICE_TRADERCODES_EXECUTESCALAR,
            SELECTINVOICESLIST_COMPOSITIONPURCHASEREGISTER_RECORDCOUNT,
            SELECTPURCHASEREGISTER_COMPOSITION_INVOICESLIST
        }

        private static class BaseGSTQuery
        {
            /// <summary>
            /// The key under which the methods that rebuild lstQuery put their single statement.
            /// Its value equals its name.
            /// </summary>
            public const string BASEQUERY = "BASEQUERY";
        }

        /// <summary>
        /// The encoded table is not part of this source; this loader exists only so that its callers
        /// compile. QueryPack[n] hands out query n (its key and text) by number.
        /// </summary>
        private static class _config
        {
            /// <summary>
            /// One shared, read-only table.
            /// </summary>
            public static readonly QueryPackTable QueryPack = new QueryPackTable();

            public sealed class QueryPackTable
            {
                /// <summary>
                /// Indexing does no lookup and creates a new entry on every read, so any int, even
                /// a negative one, gives an entry. Only reading queryCode or queryText throws.
                /// </summary>
                public QueryPackEntry this[int id] { get { return new QueryPackEntry(id); } }
            }

            public sealed class QueryPackEntry
            {
                /// <summary>
                /// The id is kept only to name the entry in the exception message, for example
                /// QueryPack[7].queryText.
                /// </summary>
                private readonly int id;
                public QueryPackEntry(int id) { this.id = id; }
                public string queryCode { get { throw NotPartOfSource("QueryPack[" + id + "].queryCode"); } }
                public string queryText { get { throw NotPartOfSource("QueryPack[" + id + "].queryText"); } }
            }
        }

        /// <summary>The database types by number, as DatabaseType numbers them (1 SQL Server, 2 MySQL, 3 Oracle).</summary>
        private enum ADataType
        {
            /// <summary>
            /// Explicit values keep the numbers fixed if members are reordered, so casting to int
            /// always gives 1, 2 or 3.
            /// </summary>
            Sqlserver = 1,
            MySql = 2,
            Oracle = 3
        }

        /// <summary>Head office and branch office, the levels PartySetting.xml numbers 1 (Company) and 3 (BRANCH).</summary>
        private static class LevelName
        {
            /// <summary>
            /// PartyMasterLavel is an enum, so HO and BO can be const and serve as switch case
            /// labels.
            /// </summary>
            public const PartyMasterLavel HO = PartyMasterLavel.Company;
            public const PartyMasterLavel BO = PartyMasterLavel.BRANCH;
        }

        /// <summary>The IsISD argument: 0 none, 1 ISD (the value that selects the ISD tables).</summary>
        private enum InvoiceType
        {
            /// <summary>
            /// This enum and Common.InvoiceType have the same names and values but are distinct
            /// types. A value of one must be cast to pass as the other, and adding a member to one
            /// without the other breaks those casts.
            /// </summary>
            None = 0,
            ISD = 1,
            InwardSeekingInput = 2
        }

        private static class Common
        {
            public enum InvoiceType
            {
                None = 0,
                ISD = 1,
                InwardSeekingInput = 2
            }
        }

        /// <summary>Calendar months by number.</summary>
        private enum MonthId
        {
            /// <summary>
            /// January = 1 makes the others count up from it, so December is 12 and a month number
            /// casts straight to its member. The numbers 0 and 13 have no name.
            /// </summary>
            January = 1, February, March, April, May, June, July, August, September, October, November, December
        }

        /// <summary>The database types the .ConsolidatedReports piece switches on, numbered as DatabaseType (1 SQL Server, 2 MySQL, 3 Oracle).</summary>
        private static class Constants
        {
            public enum AppDataType
            {
                /// <summary>
                /// The values are set explicitly so they line up with the numbering the comment
                /// above gives.
                /// </summary>
                Appdatatype1 = 1,
                Appdatatype2 = 2,
                Appdatatype3 = 3
            }
        }

        private static class GSTConstants
        {
            public static class GSTPartyLevel
            {
                /// <summary>
                /// Constant aliases of PartyMasterLavel members, so they too can be used as case
                /// labels.
                /// </summary>
                public const PartyMasterLavel SEZGST = PartyMasterLavel.SEZGST;
                public const PartyMasterLavel SEZIMPG = PartyMasterLavel.SEZIMPG;
            }

            public enum PerfomanceType
            {
                /// <summary>
                /// No explicit values, so GET_DALC_END is 0 and GET_DALC_ERROR is 1.
                /// </summary>
                GET_DALC_END,
                GET_DALC_ERROR
            }
        }

        private static class CommonMethods
        {
            public static T ConvetTo<T>(object value)
            {
                // Convert.ChangeType needs an IConvertible value. Null or DBNull converted to a
                // value type such as int throws InvalidCastException, and a nullable target such
                // as int? is rejected the same way. A string such as "12" converts to int 12 using
                // the current culture.
                return (T)Convert.ChangeType(value, typeof(T));
            }
        }

        private static class ConstValues
        {
            /// <summary>
            /// The value equals its name, so code that compares against it must use the exact text.
            /// </summary>
            public const string SP_SQL_EXCEPTION = "SP_SQL_EXCEPTION";
        }

        private static class AppConstants
        {
            /// <summary>
            /// The catch blocks of the checks in this class write this text through
            /// BrasatiaError.WriteLog before logging the exception.
            /// </summary>
            public const string LOG_MESSAGE_FAIL = "LOG_MESSAGE_FAIL";
        }

        // ---- logs ----

        private static class logger
        {
            /// <summary>
            /// Each log name forwards to DalcLog at a fixed level. In the classes below, names with
            /// Error, Exception or HandleException go to Error, and the rest go to Info.
            /// </summary>
            public static void Info(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }
            public static void Error(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        private static class LogDALC
        {
            /// <summary>
            /// WriteDebugLog goes to Info and WriteSystemExceptionLog goes to Error.
            /// </summary>
            public static void WriteDebugLog(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }
            public static void WriteSystemExceptionLog(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        private static class ActLog
        {
            /// <summary>
            /// WriteToFile only forwards to DalcLog.Info and writes no file itself.
            /// </summary>
            public static void WriteToFile(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }
            public static void WriteErrorLog(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        private static class ExceptionHandler
        {
            /// <summary>
            /// LogActivity logs at Info and LogError logs at Error.
            /// </summary>
            public static void LogActivity(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }
            public static void LogError(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        private static class ExceptionUtility
        {
            /// <summary>
            /// Always logged at Error level.
            /// </summary>
            public static void LogException(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        private static class config
        {
            public static class LogUtil
            {
                /// <summary>
                /// Logged at Info, the same as WriteLogFile below.
                /// </summary>
                public static void WriteLog(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }
            }
        }

        private static class dpPerfomance
        {
            /// <summary>
            /// Adds nothing to any parameter list; it only writes the text at Info level.
            /// </summary>
            public static void AddParameter(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }
        }

        private static class objErrorHandler
        {
            /// <summary>
            /// Only logs the text at Error level; nothing is rethrown or stored on the error
            /// object.
            /// </summary>
            public static void HandleException(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        private static class m_objGenericException
        {
            /// <summary>
            /// Never returns null: a missing error object and a null ErrorMessage both give an
            /// empty string, unlike MsgErrorMessage.
            /// </summary>
            public static string GetExceptionMsg(WebtelException.WebtelException error) { return error == null ? string.Empty : (error.ErrorMessage ?? string.Empty); }
        }

        /// <summary>
        /// WriteLogFile goes to Info and WriteErrorInCatch goes to Error. Neither touches the error
        /// object's message.
        /// </summary>
        private static void WriteLogFile(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }
        private static void WriteErrorInCatch(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        /// <summary>
        /// Formats the exception without logging it, the same as bcp.PrintErrorExceptionMessage.
        /// </summary>
        private static string GetExceptionMsg(Exception ex) { return DalcLog.Format(ex); }

        private static class ExceptionFormatter
        {
            /// <summary>
            /// Format and WriteException return the same text. Neither writes anything.
            /// </summary>
            public static string Format(Exception ex) { return DalcLog.Format(ex); }
            public static string WriteException(Exception ex) { return DalcLog.Format(ex); }
        }

        private static class ErrorTable
        {
            /// <summary>
            /// All the exception-text helpers from here to the end call DalcLog.Format, so an
            /// exception formats the same way whichever name is used.
            /// </summary>
            public static string GetSqlError(Exception ex) { return DalcLog.Format(ex); }
        }

        private static class CommonManager
        {
            /// <summary>
            /// Returns the text only; nothing is shown or logged.
            /// </summary>
            public static string DisplayException(Exception ex) { return DalcLog.Format(ex); }
        }

        private static class LogHandler
        {
            /// <summary>
            /// Same formatter as ExceptionFormatter.Format.
            /// </summary>
            public static string FormateException(Exception ex) { return DalcLog.Format(ex); }
        }

        private static class Util
        {
            /// <summary>
            /// Same formatter again, under this name.
            /// </summary>
            public static string GetSLPString(Exception ex) { return DalcLog.Format(ex); }
        }
    }
}
