using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// Members of BaseDALC that the DALC classes call on it: the BrasatiaError log object and the
    /// query, update and log helpers, joined to BaseDALC's own GetDataSet and Update.
    /// </summary>
    public partial class BaseDALC
    {
        /// <summary>
        /// For the DALC instances GetRemotClassObject builds without an application object only to
        /// call their forwarding members (GetRemotClassObject.FilingStatus.cs): no database is selected.
        /// </summary>
        protected BaseDALC()
        {
        }

        /// <summary>The log and error object the DALC classes write their trace to.</summary>
        protected BrasatiaException.BrasatiaException BrasatiaError = new BrasatiaException.BrasatiaException();

        /// <summary>Runs the request collection (DalcQueryRunner.Select) on the given DALC.</summary>
        public DataSet GetData(BaseDALC dalc, IDictionary parameters, ref BrasatiaException.BrasatiaException webexception)
        {
            return DalcQueryRunner.Select(dalc, parameters, ref webexception);
        }

        public DataSet GetData(IDictionary parameters, ref BrasatiaException.BrasatiaException webexception)
        {
            return DalcQueryRunner.Select(this, parameters, ref webexception);
        }

        public DataSet GetData(IDictionary parameters, ref WebtelException.WebtelException webexception)
        {
            return DalcQueryRunner.Select(this, parameters, ref webexception);
        }

        public DataSet ExecuteDataSet(BaseDALC dalc, IDictionary parameters, ref BrasatiaException.BrasatiaException webexception)
        {
            return DalcQueryRunner.Select(dalc, parameters, ref webexception);
        }

        public DataSet ExecuteDataSet(BaseDALC dalc, IDictionary parameters, ref WebtelException.WebtelException webexception)
        {
            return DalcQueryRunner.Select(dalc, parameters, ref webexception);
        }

        /// <summary>Runs the request collection (DalcQueryRunner.Select) on this DALC.</summary>
        public DataSet ExecuteDataSet<T>(IDictionary parameters, ref T webexception) where T : WebtelException.WebtelException
        {
            WebtelException.WebtelException error = webexception ?? new WebtelException.WebtelException();
            return DalcQueryRunner.Select(this, parameters, ref error);
        }

        /// <summary>
        /// The table a request collection's conditions and selection pairs read (DalcQueryRunner.Select):
        /// GST_X_DALC reads GST_X unless it names its own table.
        /// </summary>
        protected internal virtual string TableName { get { return GetType().Name.Replace("_DALC", ""); } }

        /// <summary>The database the DALC works on.</summary>
        internal string DatabaseName { get { return mdl_dbname; } }

        /// <summary>Calls the procedure with the collection's entries as its parameters (DalcQueryRunner.Call).</summary>
        protected DataSet GetSqlData<T>(string procedureName, IDictionary parameters, ref T webexception) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Call(this, procedureName, parameters, ref webexception);
        }

        protected Dictionary<string, string> GetProcedureParams()
        {
            return new Dictionary<string, string>();
        }

        /// <summary>
        /// The parameters of the return-preparation requests (ACTION_TYPE, the key they go under):
        /// each follows the request's procedure ("#name@", the DALC's ApplicationActions) as a
        /// "@NAME=value" part of a named request (DalcQueryRunner.Select).
        /// </summary>
        protected static class PARAM_RETURN_PREPARATION
        {
            public const string ACTION_TYPE = "ACTION_TYPE";
            public const string ASSESSEE_ID = "@ASSESSEE_ID=";
            public const string PREMISE_ID = "@PREMISE_ID=";
            public const string FINANCIAL_YEAR = "@FINANCIAL_YEAR=";
            public const string MONTH_PERIOD = "@MONTH_PERIOD=";
            public const string QUARTER_LIST = "@QUARTER_LIST=";
            public const string RETURN_MODULE_TYPE = "@RETURN_MODULE_TYPE=";
            public const string RETURN_TYPE_ID = "@RETURN_TYPE_ID=";
        }

        /// <summary>Runs one update statement (Update(string)).</summary>
        public bool UpdateData(string query, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException error = webexception;
            bool result = Update(query, ref error);
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }

        public void LogInfo(string message)
        {
            BrasatiaError.LogInfo(message);
        }

        public void LogError(string message)
        {
            BrasatiaError.AddDetailException(message);
        }

        public void ELogError(Exception ex)
        {
            BrasatiaError.AddDetailException(ex.ToString());
        }

        /// <summary>An empty DataSet, what the DALC methods return when nothing was read.</summary>
        protected DataSet ds_Null { get { return new DataSet(); } }

        public void Logging(WebtelException.WebtelException error, string text)
        {
            DalcLog.Info(error, text);
        }

        public void ShowErrorMessage(WebtelException.WebtelException error, string text)
        {
            DalcLog.Error(error, text);
        }

        public void LogException(WebtelException.WebtelException error, string text)
        {
            DalcLog.Error(error, text);
        }

        /// <summary>Runs one statement (Update(string)).</summary>
        public bool ExecuteNonQuery<T>(string statement, ref T webexception) where T : WebtelException.WebtelException
        {
            WebtelException.WebtelException error = webexception ?? new WebtelException.WebtelException();
            return Update(statement, ref error);
        }

        /// <summary>Runs the statements in order in one transaction (Update(List)).</summary>
        public bool ExecuteNonQuery<T>(IEnumerable statements, ref T webexception) where T : WebtelException.WebtelException
        {
            WebtelException.WebtelException error = webexception ?? new WebtelException.WebtelException();
            List<string> list = new List<string>();
            foreach (object statement in statements)
                list.Add(Convert.ToString(statement));
            return Update(list, ref error);
        }

        // ---- the database layers, error log and field helpers the report DALCs use ----

        protected DatabaseLayer _objDBLayer { get { return new DatabaseLayer(this); } }
        protected readonly ProcedureLayer _objMySQLDBLayer = new ProcedureLayer();
        protected readonly ProcedureLayer _objMSSQLDBLayer = new ProcedureLayer();
        protected readonly ErrorLogWriter _objELog = new ErrorLogWriter();
        protected readonly FieldValueReader _objFieldValue = new FieldValueReader();

        /// <summary>Parameter lists and result-set helpers.</summary>
        public sealed class DatabaseLayer
        {
            private readonly BaseDALC dalc;

            public DatabaseLayer(BaseDALC dalc)
            {
                this.dalc = dalc;
            }

            /// <summary>Runs the statements in order in one transaction (BaseDALC.Update(List)).</summary>
            public bool ExecuteNonQuery<T>(List<string> statements, ref T webexception) where T : WebtelException.WebtelException
            {
                return dalc.ExecuteNonQuery(statements, ref webexception);
            }

            public void AddInUMySqlParameterCollection(List<MySqlParameter> parameters, MySqlParameter parameter) { parameters.Add(parameter); }
            public void AddInParameterCollection(List<SqlParameter> parameters, SqlParameter parameter) { parameters.Add(parameter); }
            public DataTable GetTableFromDataSet(DataSet ds, int index) { return ds != null && ds.Tables.Count > index ? ds.Tables[index] : null; }
            public int GetRowCountFromDataSet(DataSet ds) { return ds != null && ds.Tables.Count > 0 ? ds.Tables[0].Rows.Count : 0; }
        }

        /// <summary>Runs a stored procedure for a DALC (ExecuteProcedure / ExecuteProcedureMsSql / ExecuteProcedureinsertMsSql).</summary>
        public sealed class ProcedureLayer
        {
            public DataSet GetDataSet<T>(BaseDALC dalc, string procedureName, List<MySqlParameter> parameters, ref T webexception) where T : WebtelException.WebtelException
            {
                WebtelException.WebtelException error = webexception ?? new WebtelException.WebtelException();
                return dalc.ExecuteProcedure(procedureName, parameters, ref error);
            }

            public DataSet GetDataSet<T>(BaseDALC dalc, string procedureName, List<SqlParameter> parameters, ref T webexception) where T : WebtelException.WebtelException
            {
                WebtelException.WebtelException error = webexception ?? new WebtelException.WebtelException();
                return dalc.ExecuteProcedureMsSql(procedureName, parameters, ref error);
            }

            public bool ExcuteNonquery<T>(BaseDALC dalc, string procedureName, ref List<SqlParameter> parameters, ref T webexception) where T : WebtelException.WebtelException
            {
                WebtelException.WebtelException error = webexception ?? new WebtelException.WebtelException();
                return dalc.ExecuteProcedureinsertMsSql(procedureName, parameters, ref error);
            }
        }

        /// <summary>Writes an error line into the caller's error object.</summary>
        public sealed class ErrorLogWriter
        {
            public void WriteError(WebtelException.WebtelException error, object text) { DalcLog.Error(error, text); }
        }

        /// <summary>Reads field values the way the report DALCs compare them.</summary>
        public sealed class FieldValueReader
        {
            public string FieldValue(object value) { return value == null || value == DBNull.Value ? string.Empty : Convert.ToString(value); }
            public int ObjToInt32(object value) { int result; return int.TryParse(Convert.ToString(value), out result) ? result : 0; }
            /// <summary>True when the text, read as a number, equals the given value.</summary>
            public bool StringToBool(string text, int trueValue) { int result; return int.TryParse(text, out result) && result == trueValue; }
        }

        /// <summary>Deletes the rows of the table that meet the condition (Delete(string)).</summary>
        public bool Delete<T>(string table, string condition, ref T webexception) where T : WebtelException.WebtelException, new()
        {
            if (webexception == null) webexception = new T();
            WebtelException.WebtelException carrier = webexception;
            return Delete("delete from " + table + " where " + condition, ref carrier);
        }

        /// <summary>Runs the statements in one transaction (Update(List)).</summary>
        public bool UpdateData<T>(List<string> queries, ref T webexception) where T : WebtelException.WebtelException, new()
        {
            if (webexception == null) webexception = new T();
            WebtelException.WebtelException carrier = webexception;
            return Update(queries, ref carrier);
        }

        /// <summary>The number of gstro_proassesseemaster rows of the assessee (0 when there is none or the table is missing).</summary>
        public int GetDataCountInProAssesee<T>(GSTApplicatationClass app, long assesseeId, ref T webexception) where T : WebtelException.WebtelException, new()
        {
            if (webexception == null) webexception = new T();
            int count = 0;
            if (!clscustomValidation.CompDetails(app.ToString()))
                return count;
            clsMySQLDatabaseUtil db = new clsMySQLDatabaseUtil(app.ToString());
            if (db.OpenConnection())
            {
                MySqlCommand cmd = new MySqlCommand("select count(*) from gstro_proassesseemaster where AsseseeId = @assessee");
                cmd.Parameters.AddWithValue("@assessee", assesseeId);
                object value = db.ExecuteScalar(cmd);
                db.CloseConnection();
                if (value != null && value != DBNull.Value)
                    count = Convert.ToInt32(value);
            }
            return count;
        }

        public DataSet GetDataByStoreProcedure<T>(BaseDALC dalc, string procedureName, List<MySqlParameter> parameters, ref T webexception) where T : WebtelException.WebtelException, new()
        {
            if (webexception == null) webexception = new T();
            WebtelException.WebtelException carrier = webexception;
            return dalc.ExecuteProcedure(procedureName, parameters, ref carrier);
        }

        /// <summary>Runs a stored procedure on the given DALC (ExecuteProcedure).</summary>
        public DataSet GetDataSet<T>(BaseDALC dalc, string procedureName, List<MySqlParameter> parameters, ref T webexception) where T : WebtelException.WebtelException
        {
            WebtelException.WebtelException carrier = webexception ?? new WebtelException.WebtelException();
            return dalc.ExecuteProcedure(procedureName, parameters, ref carrier);
        }

        /// <summary>Runs each query of the collection (key = table name, value = SQL) on the given DALC.</summary>
        public DataSet GetDataSet<T>(BaseDALC dalc, Dictionary<string, string> queries, ref T webexception) where T : WebtelException.WebtelException
        {
            WebtelException.WebtelException carrier = webexception ?? new WebtelException.WebtelException();
            return dalc.GetDataSet(queries, ref carrier);
        }
    }
}
