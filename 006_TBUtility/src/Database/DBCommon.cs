/*
 * Reads data from an accounting package's database using a SQL template kept in the settings
 * store. GST_SettingMaster_BLL supplies both the connection string and the query text, and the
 * template's placeholders are filled from the caller's company, period, GSTIN, document-number and
 * unit arguments. A registry flag decides whether the query runs through a provider-specific
 * ADO.NET adapter or through GST_ImportFromAccPkg_BLL. Errors are logged and come back as an empty
 * DataSet, a null scalar or a 0 test result instead of being thrown.
 */
using System;
using System.Collections;
using System.Data;
using System.Data.Common;
using System.Data.OleDb;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using Microsoft.Win32.SafeHandles;

using GSTUtility;
using GSTBLL;
using GSTEntity;
using WebtelException;
using ReadCommon = GSTUtility.Read_Common;

using System.Data.SqlClient;
using MySql.Data.MySqlClient;
using System.Data.Odbc;
using Oracle.ManagedDataAccess.Client;

namespace TBUtility.Database
{
    public partial class DBCommon : IDisposable
    {
        /// <summary>
        /// Set once Dispose(bool) has run, so later calls return without releasing the handle
        /// again.
        /// </summary>
        private bool disposed;
        /// <summary>
        /// Released by Dispose(bool) only when it is called with disposing true.
        /// </summary>
        private SafeHandle handle;
        /// <summary>
        /// An empty value means no package is configured; GetData and ExecuteQuery check for that
        /// before any database work.
        /// </summary>
        private string connectionString;
        /// <summary>
        /// Chooses the provider branch in every data method and the connection-string format in
        /// GetConnectionString.
        /// </summary>
        private AcctPkgDatabaseType databaseType;
        private int PkgId;
        /// <summary>
        /// Filled through the out parameter of GST_SettingMaster_BLL.GetDataSet; its Message must
        /// equal "OK" before GetConnectionString or _GetQuery read the returned rows.
        /// </summary>
        private WebtelException.WebtelException DBException;

        /// <summary>
        /// A non-empty connectionString argument is used as given; the default empty string makes
        /// the constructor build one from the stored settings, which reads DatabaseType and _PkgId,
        /// so both are assigned before GetConnectionString runs.
        /// </summary>
        public DBCommon(AcctPkgDatabaseType databaseType, int PkgId, string connectionString = "")
        {
            this.handle = new SafeFileHandle(IntPtr.Zero, true);
            this.Dispose(true);
            this.DatabaseType = databaseType;
            this._PkgId = PkgId;
            string connectionString2;
            if (!(connectionString == ""))
            {
                connectionString2 = connectionString;
            }
            else
            {
                connectionString2 = this.GetConnectionString();
            }
            this.ConnectionString = connectionString2;
        }

        public string ConnectionString
        {
            get
            {
                return this.connectionString;
            }
            set
            {
                this.connectionString = value;
            }
        }

        public AcctPkgDatabaseType DatabaseType
        {
            get
            {
                return this.databaseType;
            }
            set
            {
                this.databaseType = value;
            }
        }

        /// <summary>
        /// GetConnectionString uses this value in the filter "PkgId=" + value, so 5 gives PkgId=5.
        /// </summary>
        public int _PkgId
        {
            get
            {
                return this.PkgId;
            }
            set
            {
                this.PkgId = value;
            }
        }

        /// <summary>
        /// Public entry for reading rows. With no connection string it tells the user to pick a
        /// package in Settings and returns an empty DataSet, and it also returns an empty one after
        /// logging any exception.
        /// </summary>
        public DataSet GetData(string company, string PeriodFrom, string PeriodTo, string gstin, int queryType, int pkgType, string docNumberFrom = "", string docNumberTo = "", string UnitCode = "")
        {
            try
            {
                if (this.ConnectionString == "")
                {
                    DialogResult dialogResult = frmMessageBox.Show("Account package not Selected.\nPlease select from Settings.", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    return new DataSet();
                }
                // With nine arguments this call resolves to the nine-parameter _GetData, not the
                // six-parameter overload further down.
                return this._GetData(company, PeriodFrom, PeriodTo, gstin, queryType, pkgType, docNumberFrom, docNumberTo, UnitCode);
            }
            catch (Exception exception)
            {
                CLog.AppendToFile("DBInterface : GetData : " + ReadCommon.GetExceptionError(exception));
            }
            return new DataSet();
        }

        /// <summary>
        /// Runs the stored query as a scalar command with arraySqlCommands bound as positional
        /// parameters. It returns null when no connection string is set, and _ExecuteQuery also
        /// returns null after any error.
        /// </summary>
        public object ExecuteQuery(ArrayList arraySqlCommands, string company, string PeriodFrom, string PeriodTo, string gstin, int queryType, int pkgType, string docNumberFrom = "", string docNumberTo = "")
        {
            object obj = null;
            if (this.ConnectionString == "")
            {
                DialogResult dialogResult = frmMessageBox.Show("Account package not Selected.\nPlease select from Settings.", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                return obj;
            }
            return this._ExecuteQuery(arraySqlCommands, company, PeriodFrom, PeriodTo, gstin, queryType, pkgType, docNumberFrom, docNumberTo);
        }

        /// <summary>
        /// Builds the query from the template and fills one DataSet. A blank query leaves the
        /// DataSet empty without touching the database, and an exception on either route is logged
        /// and the DataSet filled so far, possibly empty, is returned.
        /// </summary>
        private DataSet _GetData(string company, string PeriodFrom, string PeriodTo, string gstin, int queryType, int pkgType, string docNumberFrom = "", string docNumberTo = "", string UnitCode = "")
        {
            DataSet dataSet = new DataSet();
            try
            {
                string query = this._GetQuery(company, PeriodFrom, PeriodTo, gstin, queryType, pkgType, docNumberFrom, docNumberTo, UnitCode);
                if (query.Trim() != "")
                {
                    // A non-blank registry value selects the direct ADO.NET adapters below; a
                    // blank or missing value hands the query to GST_ImportFromAccPkg_BLL instead.
                    if (!string.IsNullOrWhiteSpace(CFuncCommon.GetRegistryValue("ExcelExportUtil", "IsUseConnectionString")))
                    {
                        switch (this.DatabaseType)
                        {
                            case AcctPkgDatabaseType.MSSQL:
                                // Given a connection string, the adapter opens and closes its own
                                // connection and adds the result tables to dataSet; the returned
                                // row count is not used.
                                int sqlRows = new SqlDataAdapter(query, this.ConnectionString).Fill(dataSet);
                                break;
                            case AcctPkgDatabaseType.MYSQL:
                                int mySqlRows = new MySqlDataAdapter(query, this.ConnectionString).Fill(dataSet);
                                break;
                            case AcctPkgDatabaseType.ORACLE:
                                int oracleRows = new OracleDataAdapter(query, this.ConnectionString).Fill(dataSet);
                                break;
                            case AcctPkgDatabaseType.ODBC:
                                // For ODBC the query is rebuilt with "-" and "/" stripped from
                                // both period values, so a value like 12-34/56 is substituted as
                                // 123456.
                                query = this._GetQuery(company, PeriodFrom.Replace("-", "").Replace("/", ""), PeriodTo.Replace("-", "").Replace("/", ""), gstin, queryType, pkgType, docNumberFrom, docNumberTo, UnitCode);
                                OdbcConnection odbcConnection = new OdbcConnection(this.ConnectionString);
                                OdbcCommand odbcCommand = new OdbcCommand();
                                dataSet = new DataSet();
                                odbcCommand.Connection = odbcConnection;
                                odbcCommand.CommandType = CommandType.Text;
                                odbcCommand.CommandText = query;
                                // The connection is still closed here, so Fill opens it for the
                                // read and closes it again afterwards.
                                int odbcRows = new OdbcDataAdapter(odbcCommand).Fill(dataSet);
                                break;
                            default:
                                // Any database type not listed above, POSTGRESQL included, goes
                                // through OLE DB with the same connection string.
                                int oleDbRows = new OleDbDataAdapter(query, this.ConnectionString).Fill(dataSet);
                                break;
                        }
                    }
                    else
                    {
                        // The same period stripping as the ODBC adapter route, so both routes send
                        // the same query text for ODBC.
                        if (this.DatabaseType == AcctPkgDatabaseType.ODBC)
                        {
                            query = this._GetQuery(company, PeriodFrom.Replace("-", "").Replace("/", ""), PeriodTo.Replace("-", "").Replace("/", ""), gstin, queryType, pkgType, docNumberFrom, docNumberTo, UnitCode);
                        }
                        GST_ImportFromAccPkg_BLL gst_ImportFromAccPkg_BLL = new GST_ImportFromAccPkg_BLL();
                        CLog.AppendToFile("DBInterface : GetData : Query : " + query);
                        CLog.AppendToFile("DBInterface : GetData : DatabaseType : " + this.DatabaseType.ToString());
                        dataSet = gst_ImportFromAccPkg_BLL.GetDataFromAccPkg(this.ConnectionString, this.DatabaseType, query);
                    }
                }
            }
            catch (Exception ex)
            {
                CLog.AppendToFile("DBInterface : GetDataSet : " + ReadCommon.GetExceptionError(ex));
            }
            return dataSet;
        }

        /// <summary>
        /// Only the query template comes from settings here, and the unit code is always passed as
        /// empty, so a &lt;#UnitCode#&gt; placeholder becomes an empty string.
        /// </summary>
        private object _ExecuteQuery(ArrayList arraySqlCommands, string company, string PeriodFrom, string PeriodTo, string gstin, int queryType, int pkgType, string docNumberFrom = "", string docNumberTo = "")
        {
            object result = null;
            try
            {
                string text = this._GetQuery(company, PeriodFrom, PeriodTo, gstin, queryType, pkgType, docNumberFrom, docNumberTo, "");
                if (text.Trim() != "")
                {
                    CLog.AppendToFile(string.Concat("DBInterface : _ExecuteQuery : Query : ", text, " : DatabaseType : ", this.DatabaseType.ToString()));
                    // Each branch opens the connection before adding the parameters, then runs
                    // ExecuteScalar, which yields the first column of the first row, or null when
                    // there are no rows.
                    if (this.DatabaseType == AcctPkgDatabaseType.MSSQL)
                    {
                        SqlConnection sqlConnection = new SqlConnection(this.ConnectionString);
                        SqlCommand sqlCommand = new SqlCommand();
                        sqlCommand.CommandType = CommandType.Text;
                        sqlCommand.CommandText = text;
                        sqlCommand.Connection = sqlConnection;
                        CLog.AppendToFile("DBInterface : _ExecuteQuery : Add Parameter 1st.");
                        sqlCommand.Connection.Open();
                        CLog.AppendToFile("DBInterface : _ExecuteQuery : Add Parameter 2nd.");
                        AddPositionalParameters(sqlCommand, arraySqlCommands, "@p");
                        CLog.AppendToFile("DBInterface : _ExecuteQuery : Add Parameter 3rd.");
                        result = sqlCommand.ExecuteScalar();
                        sqlCommand.Connection.Close();
                    }
                    else if (this.DatabaseType == AcctPkgDatabaseType.MYSQL)
                    {
                        MySqlConnection mySqlConnection = new MySqlConnection(this.ConnectionString);
                        MySqlCommand mySqlCommand = new MySqlCommand();
                        mySqlCommand.CommandType = CommandType.Text;
                        mySqlCommand.CommandText = text;
                        mySqlCommand.Connection = mySqlConnection;
                        mySqlCommand.Connection.Open();
                        AddPositionalParameters(mySqlCommand, arraySqlCommands, "@p");
                        result = mySqlCommand.ExecuteScalar();
                        mySqlCommand.Connection.Close();
                    }
                    else if (this.DatabaseType == AcctPkgDatabaseType.ORACLE)
                    {
                        OracleConnection oracleConnection = new OracleConnection(this.ConnectionString);
                        OracleCommand oracleCommand = new OracleCommand();
                        oracleCommand.CommandType = CommandType.Text;
                        oracleCommand.CommandText = text;
                        oracleCommand.Connection = oracleConnection;
                        oracleCommand.Connection.Open();
                        AddPositionalParameters(oracleCommand, arraySqlCommands, "p");
                        result = oracleCommand.ExecuteScalar();
                        oracleCommand.Connection.Close();
                    }
                    else
                    {
                        // ODBC and every other type not handled above fall to OLE DB here, unlike
                        // _GetData, which has its own ODBC case.
                        OleDbConnection oleDbConnection = new OleDbConnection(this.ConnectionString);
                        OleDbCommand oleDbCommand = new OleDbCommand();
                        oleDbCommand.CommandType = CommandType.Text;
                        oleDbCommand.CommandText = text;
                        oleDbCommand.Connection = oleDbConnection;
                        oleDbCommand.Connection.Open();
                        AddPositionalParameters(oleDbCommand, arraySqlCommands, "@p");
                        result = oleDbCommand.ExecuteScalar();
                        oleDbCommand.Connection.Close();
                    }
                }
            }
            catch (Exception ex)
            {
                CLog.AppendToFile("DBInterface : _ExecuteQuery : " + ReadCommon.GetExceptionError(ex));
            }
            return result;
        }

        /// <summary>
        /// Adds the values to the command in order as parameters named prefix + 1, prefix + 2
        /// and so on: "@p" for SQL Server, MySQL and OLE DB, "p" for Oracle.
        /// </summary>
        private static void AddPositionalParameters(DbCommand command, ArrayList values, string prefix)
        {
            // Two values with prefix "@p" give @p1 and @p2, bound in list order. An empty list
            // adds nothing, and a null list throws, which the catch in _ExecuteQuery logs.
            for (int i = 0; i < values.Count; i++)
            {
                int parameterNumber = i + 1;
                DbParameter parameter = command.CreateParameter();
                parameter.ParameterName = prefix + parameterNumber.ToString();
                parameter.Value = values[i];
                command.Parameters.Add(parameter);
            }
        }

        /// <summary>
        /// Builds a provider-specific connection string from the first settings row. It returns an
        /// empty string when the settings read does not report "OK", when the DataSet is null or
        /// when the first table has no rows.
        /// </summary>
        private string GetConnectionString()
        {
            string result = "";
            ArrayList dataField = new SettingMaster().GetDataField();
            GST_SettingMaster_BLL gst_SettingMaster_BLL = new GST_SettingMaster_BLL();
            int selectedGSTRIndex = ReadCommon.GetSelectedGSTRIndex(dataField, "PkgId=" + this._PkgId);
            DataSet dataSet = gst_SettingMaster_BLL.GetDataSet(dataField, out this.DBException);
            if ("OK".Equals(this.DBException.Message) && dataSet != null)
            {
                if (dataSet.Tables[0].Rows.Count > 0)
                {
                    foreach (DataRow dataRow in dataSet.Tables[0].Rows)
                    {
                        if (this.DatabaseType == AcctPkgDatabaseType.MSSQL)
                        {
                            // A blank user name and a blank password together select Windows
                            // authentication; otherwise the string uses a SQL login with a
                            // 40-second connect timeout.
                            if (dataRow["UserName"].ToString() == "" && dataRow["Password"].ToString() == "")
                            {
                                result = string.Format("Data Source={0};Initial Catalog={1};Integrated Security=True;", dataRow["ServerName"], dataRow["DatabaseName"]);
                            }
                            else
                            {
                                result = string.Format("Data Source={0};Initial Catalog={1};User ID={2};Password={3};Integrated Security=False;Connect Timeout=40", new object[]
                                {
                                    dataRow["ServerName"],
                                    dataRow["DatabaseName"],
                                    dataRow["UserName"],
                                    dataRow["Password"]
                                });
                            }
                        }
                        else if (this.DatabaseType == AcctPkgDatabaseType.MYSQL)
                        {
                            // Blank MySQL credentials produce the same key layout as the SQL
                            // Server integrated case; otherwise Server/Database/Uid/Pwd keys are
                            // used with a 40-second timeout.
                            if (dataRow["UserName"].ToString() == "" && dataRow["Password"].ToString() == "")
                            {
                                result = string.Format("Data Source={0};Initial Catalog={1};Integrated Security=True;", dataRow["ServerName"], dataRow["DatabaseName"]);
                            }
                            else
                            {
                                result = string.Format("Server={0};Database={1};Uid={2};Pwd={3};Connection Timeout=40;", new object[]
                                {
                                    dataRow["ServerName"],
                                    dataRow["DatabaseName"],
                                    dataRow["UserName"],
                                    dataRow["Password"]
                                });
                            }
                        }
                        else if (this.DatabaseType == AcctPkgDatabaseType.ORACLE)
                        {
                            // The data source is server, port and database joined as {0}:{4}/{1},
                            // so ServerName host, Port 1521 and DatabaseName orcl give
                            // host:1521/orcl.
                            result = string.Format("Data Source={0}:{4}/{1};User ID={2};Password={3};Integrated Security=no;Connection Timeout=40;", new object[]
                            {
                                dataRow["ServerName"],
                                dataRow["DatabaseName"],
                                dataRow["UserName"],
                                dataRow["Password"],
                                dataRow["Port"]
                            });
                        }
                        else if (this.DatabaseType == AcctPkgDatabaseType.POSTGRESQL)
                        {
                            result = string.Format("User ID={0};Password={1};Host={2};Port={3};Database={4};", new object[]
                            {
                                dataRow["UserName"],
                                dataRow["Password"],
                                dataRow["ServerName"],
                                dataRow["Port"],
                                dataRow["DatabaseName"]
                            });
                        }
                        else if (this.DatabaseType == AcctPkgDatabaseType.ODBC)
                        {
                            // The ODBC string carries only the user, password, server and port,
                            // and no database name.
                            result = string.Concat(new object[]
                            {
                                "Uid=",
                                dataRow["UserName"],
                                ";Pwd=",
                                dataRow["Password"],
                                ";Server=",
                                dataRow["ServerName"],
                                ";Port=",
                                dataRow["Port"]
                            });
                        }
                        // The loop stops after the first row, so only that row is used; a
                        // DatabaseType with no branch above leaves the result empty.
                        break;
                    }
                }
            }
            return result;
        }

        /// <summary>
        /// Returns the AcctPkgPath column of the first settings row with each placeholder replaced
        /// by the matching argument. The result is an empty string when the settings read fails or
        /// returns no rows.
        /// </summary>
        private string _GetQuery(string company, string PeriodFrom, string PeriodTo, string gstin, int queryType, int pkgType, string docNumberFrom = "", string docNumberTo = "", string UnitCode = "")
        {
            string text = "";
            ArrayList dataField = new SettingMaster().GetDataField();
            GST_SettingMaster_BLL gst_SettingMaster_BLL = new GST_SettingMaster_BLL();
            // The filter is built from the arguments: pkgType 3 and queryType 7 give GSTMonth=3
            // and FYFrom= '7', and the same text is logged on the next line.
            int selectedGSTRIndex = ReadCommon.GetSelectedGSTRIndex(dataField, string.Format("GSTMonth={0} and FYFrom= '{1}'", pkgType, queryType));
            CLog.AppendToFile("DBInterface : _GetQuery : Filter : " + string.Format("GSTMonth={0} and FYFrom= '{1}'", pkgType, queryType));
            DataSet dataSet = gst_SettingMaster_BLL.GetDataSet(dataField, out this.DBException);
            if ("OK".Equals(this.DBException.Message) && dataSet != null)
            {
                if (dataSet.Tables[0].Rows.Count > 0)
                {
                    foreach (DataRow dataRow in dataSet.Tables[0].Rows)
                    {
                        // Both <#DOC_NUMBER_FROM#> and <#DOC_NUMBER_FROM> are replaced, so a
                        // template with either spelling receives docNumberFrom.
                        text = dataRow["AcctPkgPath"].ToString().Replace("<#PERIOD_FROM#>", PeriodFrom).Replace("<#PERIOD_TO#>", PeriodTo).Replace("<#GSTIN#>", gstin).Replace("<#COMPANY#>", company).Replace("<#DOC_NUMBER_FROM#>", docNumberFrom).Replace("<#DOC_NUMBER_FROM>", docNumberFrom).Replace("<#DOC_NUMBER_TO#>", docNumberTo).Replace("<#UnitCode#>", UnitCode);
                        // Returning inside the loop means only the first row's template is ever
                        // used.
                        return text;
                    }
                }
            }
            return text;
        }

        /// <summary>
        /// This six-argument overload uses the provider-factory abstraction: SqlClient for MSSQL
        /// and OLE DB for every other type. It sets a 100-second command timeout and passes empty
        /// document-number and unit values into the template.
        /// </summary>
        private DataSet _GetData(string company, string PeriodFrom, string PeriodTo, string gstin, int queryType, int pkgType)
        {
            DbProviderFactory dbProviderFactory;
            if (this.DatabaseType == AcctPkgDatabaseType.MSSQL)
            {
                dbProviderFactory = SqlClientFactory.Instance;
            }
            else
            {
                dbProviderFactory = OleDbFactory.Instance;
            }
            DbConnection dbConnection = dbProviderFactory.CreateConnection();
            dbConnection.ConnectionString = this.ConnectionString;
            DataSet dataSet = new DataSet();
            try
            {
                // The connection is never opened here; Fill opens it around the read and closes it
                // again because it starts closed.
                using (DbCommand dbCommand = dbProviderFactory.CreateCommand())
                {
                    dbCommand.Connection = dbConnection;
                    dbCommand.CommandText = this._GetQuery(company, PeriodFrom, PeriodTo, gstin, queryType, pkgType, "", "", "");
                    dbCommand.CommandTimeout = 100;
                    using (DbDataAdapter dbDataAdapter = dbProviderFactory.CreateDataAdapter())
                    {
                        dbDataAdapter.SelectCommand = dbCommand;
                        int num = dbDataAdapter.Fill(dataSet);
                    }
                }
            }
            catch (Exception ex)
            {
                CLog.AppendToFile("DBInterface : _GetData : " + ReadCommon.GetExceptionError(ex));
            }
            return dataSet;
        }

        /// <summary>
        /// Reads through MySQL only, with a 40-second command timeout and empty document-number and
        /// unit values. Errors are logged under the GetData prefix and give an empty DataSet.
        /// </summary>
        private DataSet _GetDataMysql(string company, string PeriodFrom, string PeriodTo, string gstin, int queryType, int pkgType)
        {
            MySqlConnection mySqlConnection = new MySqlConnection(this.ConnectionString);
            DataSet dataSet = new DataSet();
            try
            {
                using (MySqlDataAdapter mySqlDataAdapter = new MySqlDataAdapter(this._GetQuery(company, PeriodFrom, PeriodTo, gstin, queryType, pkgType, "", "", ""), mySqlConnection))
                {
                    mySqlDataAdapter.SelectCommand.CommandTimeout = 40;
                    int num = mySqlDataAdapter.Fill(dataSet);
                }
            }
            catch (Exception ex)
            {
                CLog.AppendToFile("DBInterface : GetData : " + ReadCommon.GetExceptionError(ex));
            }
            return dataSet;
        }

        /// <summary>
        /// Reads through Oracle only, using the adapter constructor that takes a connection string;
        /// errors are logged and give an empty DataSet.
        /// </summary>
        private DataSet _GetDataOracle(string company, string PeriodFrom, string PeriodTo, string gstin, int queryType, int pkgType)
        {
            DataSet dataSet = new DataSet();
            try
            {
                OracleDataAdapter oracleDataAdapter = new OracleDataAdapter(this._GetQuery(company, PeriodFrom, PeriodTo, gstin, queryType, pkgType, "", "", ""), this.ConnectionString);
                int num = oracleDataAdapter.Fill(dataSet);
            }
            catch (Exception ex)
            {
                CLog.AppendToFile("DBInterface : _GetDataOracle : " + ReadCommon.GetExceptionError(ex));
            }
            return dataSet;
        }

        /// <summary>
        /// On the registry-flag route the result is 1 for MSSQL, 2 for MYSQL, 3 for ORACLE, 4 for
        /// ODBC and 1 again for any other type through OLE DB. It is 0 when opening throws, after
        /// the error is logged.
        /// </summary>
        internal int TestConnection()
        {
            int result = 0;
            // Same registry switch as _GetData; when the value is blank, the result is whatever
            // GST_ImportFromAccPkg_BLL.Open returns for this connection string and type.
            if (!string.IsNullOrWhiteSpace(CFuncCommon.GetRegistryValue("ExcelExportUtil", "IsUseConnectionString")))
            {
                if (this.DatabaseType == AcctPkgDatabaseType.MSSQL)
                {
                    try
                    {
                        SqlConnection sqlConnection = new SqlConnection(this.ConnectionString);
                        sqlConnection.Open();
                        result = 1;
                        sqlConnection.Close();
                    }
                    catch (Exception ex)
                    {
                        CLog.AppendToFile("Database Open : Connect : " + ReadCommon.GetExceptionError(ex));
                        result = 0;
                    }
                }
                else if (this.DatabaseType == AcctPkgDatabaseType.MYSQL)
                {
                    try
                    {
                        MySqlConnection mySqlConnection = new MySqlConnection(this.ConnectionString);
                        mySqlConnection.Open();
                        result = 2;
                        mySqlConnection.Close();
                    }
                    catch (Exception ex)
                    {
                        CLog.AppendToFile("Database Open : Connect : " + ReadCommon.GetExceptionError(ex));
                        result = 0;
                    }
                }
                else if (this.DatabaseType == AcctPkgDatabaseType.ORACLE)
                {
                    try
                    {
                        OracleConnection oracleConnection = new OracleConnection(this.ConnectionString);
                        oracleConnection.Open();
                        result = 3;
                        oracleConnection.Close();
                    }
                    catch (Exception ex)
                    {
                        CLog.AppendToFile("Database Open : Connect : " + ReadCommon.GetExceptionError(ex));
                        result = 0;
                    }
                }
                else if (this.DatabaseType == AcctPkgDatabaseType.ODBC)
                {
                    try
                    {
                        OdbcConnection odbcConnection = new OdbcConnection(this.ConnectionString);
                        odbcConnection.Open();
                        result = 4;
                        odbcConnection.Close();
                    }
                    catch (Exception exception)
                    {
                        // The ODBC branch logs the exception message ahead of the full error text.
                        CLog.AppendToFile(string.Concat(new object[]
                        {
                            "Database Open : Connect : ",
                            exception.Message,
                            " : ",
                            ReadCommon.GetExceptionError(exception)
                        }));
                        result = 0;
                    }
                }
                else
                {
                    try
                    {
                        OleDbConnection oleDbConnection = new OleDbConnection(this.ConnectionString);
                        oleDbConnection.Open();
                        result = 1;
                        oleDbConnection.Close();
                    }
                    catch (Exception ex)
                    {
                        CLog.AppendToFile("Database Open : Connect : " + ReadCommon.GetExceptionError(ex));
                        result = 0;
                    }
                }
            }
            else
            {
                result = new GST_ImportFromAccPkg_BLL().Open(this.ConnectionString, this.DatabaseType);
            }
            return result;
        }

        /// <summary>
        /// Releases the handle through Dispose(true) and tells the runtime not to run a finalizer
        /// for this object.
        /// </summary>
        public void Dispose()
        {
            this.Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// The disposed flag turns repeated calls into no-ops, and the handle is released only when
        /// disposing is true.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (this.disposed)
            {
                return;
            }
            if (disposing)
            {
                this.handle.Dispose();
            }
            this.disposed = true;
        }
    }
}
