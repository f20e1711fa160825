/*
 * Reads database settings from an XML file, builds a connection string for MySQL, SQL Server or
 * Oracle, and runs staging reads and deletes through whichever provider is configured. The
 * constructor calls getConnectionDetails and stores the provider tag in strCompressLibrary and the
 * connection string in mStrPCon, and later methods branch on that tag. The six read methods build
 * query text from month, year and optional GSTIN and unit filters, call fillDataSet to open a
 * connection and adapter held in shared fields, then Fill, Close and rename the first table. The
 * two delete methods use executeQuery, which leaves a connection and transaction open in fields so
 * their finally blocks can commit or roll back, close and clear them. Failures are logged and
 * reported through the WebtelException error code instead of being rethrown.
 */
using System;
using System.Data;
using System.IO;
using System.Xml;
using GSTUtility;
using GSTEntity;

using WebtelException;
using MySql.Data.MySqlClient;
using Oracle.ManagedDataAccess.Client;
using System.Data.SqlClient;



namespace GSTDALC
{
    public partial class GST_EwayStagingErrorList_DALC : BaseDALC
    {
        #region Declaration
        /// <summary>
        /// Declared dynamic so one field can hold a MySqlDataAdapter, SqlDataAdapter or
        /// OracleDataAdapter. Calls such as Fill are bound at run time to whichever type
        /// fillDataSet stored.
        /// </summary>
        private dynamic objDataAdapter;
        /// <summary>
        /// Holds the connection for the current call. fillDataSet or executeQuery sets it, and the
        /// public method that called them closes it. The delete methods also reset it to null
        /// afterwards; the read methods do not.
        /// </summary>
        private dynamic objConnection;
        private dynamic objCommand;
        /// <summary>
        /// executeQuery sets only the transaction field that matches strCompressLibrary. It stays
        /// open until a delete method's finally block commits or rolls it back and clears it.
        /// </summary>
        private MySqlTransaction objMYSQLTrans;
        private SqlTransaction objMSSQLTrans;
        private OracleTransaction objORATrans;
        private GSTApplicatationClass _obj_GSTApplicatationClass;
        /// <summary>
        /// Stays empty when the configuration file is missing or its DBType is not one of the three
        /// handled values. In that case the read methods return an empty DataSet without touching
        /// the database.
        /// </summary>
        private string mStrPCon = "";
        /// <summary>
        /// Provider tag returned by getConnectionDetails: "MYSQL", "MSSQL", "ORACLE" or empty.
        /// Every provider switch compares against it after ToUpper.
        /// </summary>
        private string strCompressLibrary = "";
        /// <summary>
        /// Resolves the provider and connection settings once per instance. Nothing is opened here,
        /// so a wrong server or password only shows up when a query method first connects.
        /// </summary>
        public GST_EwayStagingErrorList_DALC(GSTApplicatationClass _obj_GSTApplicatationClass) : base(_obj_GSTApplicatationClass)
        {
            this._obj_GSTApplicatationClass = _obj_GSTApplicatationClass;
            string DBServer = "", DBName = "", DBUser = "", DBPass = "", DBPort = "";
            int DBPortNumber = 1521;
            // getConnectionDetails also assigns strCompressLibrary itself, and this assignment
            // stores the same returned value again.
            strCompressLibrary = getConnectionDetails(out DBServer, out DBName, out DBUser, out DBPass, out DBPort, out DBPortNumber);
            if (strCompressLibrary.ToString().ToUpper().Equals("MYSQL"))
            {
                // The port is appended as read. If the PortNo node was missing, the string ends
                // with "Port=" and no value.
                mStrPCon = ("Data Source=" + DBServer + ";Database=" + DBName + ";User Id=" + DBUser + ";Password=" + DBPass + ";Port=" + DBPort);
            }
            else if (strCompressLibrary.ToString().ToUpper().Equals("MSSQL"))
            {
                // The port goes after a comma in Data Source only when the PortNo node supplied
                // text. For example, server "db1" and PortNo "1433" give "Data Source=db1,1433".
                // The 1521 default never reaches this string, because DBPort is empty whenever
                // DBPortNumber was not parsed.
                mStrPCon = ("Data Source=" + DBServer + (DBPort.Length > 0 ? "," + DBPortNumber : "") + ";Initial Catalog=" + DBName + ";User=" + DBUser + ";Password=" + DBPass);
            }
            else if (strCompressLibrary.ToString().ToUpper().Equals("ORACLE"))
            {
                // Oracle gets an inline connect descriptor instead of an alias, with DBName used
                // as SERVICE_NAME. For example, host "db1", port "1521" and name "ORCL" yield
                // (HOST=db1)(PORT=1521) and (SERVICE_NAME=ORCL).
                mStrPCon = ("User Id=" + DBUser + ";Password=" + DBPass + ";Data Source=(DESCRIPTION=(ADDRESS=(PROTOCOL=TCP)(HOST=" + DBServer + ")(PORT=" + DBPort + "))(CONNECT_DATA=(SERVICE_NAME=" + DBName + ")))");
            }
        }
        #endregion

        #region Database Connection Details Reading

        /// <summary>
        /// Fills the out parameters from ConnectionDetail.xml and returns the provider tag. All
        /// outputs are reset first. A missing file, a missing DBType node or an unknown DBType
        /// therefore returns empty strings and the port number 1521.
        /// </summary>
        private string getConnectionDetails(out string DBServer, out string DBName, out string DBUser, out string DBPass, out string DBPort, out int DBPortNumber)
        {
            // Clearing the tag first means a call that finds no usable configuration cannot keep a
            // provider from an earlier value.
            strCompressLibrary = "";
            DBServer = "";
            DBName = "";
            DBUser = "";
            DBPass = "";
            DBPort = "";
            DBPortNumber = 1521;

            // The file is looked up in a Configuration folder below the path returned by
            // GSTHelper.getPath.
            string strVeryficaPath = Path.Combine(GSTUtility.GSTHelper.getPath(), @"Configuration\ConnectionDetail.xml");

            // When the file is absent nothing is read, and every output keeps its reset value.
            if (GSTHelper.Exists(strVeryficaPath))
            {
                System.Xml.XmlDocument objxmldoc = GSTHelper.LoadXmlDocument();
                // Clearing XmlResolver stops this XmlDocument from fetching external resources,
                // such as DTDs, referenced by the file.
                objxmldoc.XmlResolver = null;
                GSTHelper.LoadXmlFromFile(objxmldoc, strVeryficaPath);

                // DBType decides which child element is read under each setting. Server, DBName,
                // User, Password and PortNo each hold one element per provider, named SQLNS, MSSQL
                // or ORACLE. The match is exact and case-sensitive after trimming.
                System.Xml.XmlNode node1 = objxmldoc.SelectSingleNode("/Configuration/DBType");

                if (node1 != null)
                {
                    if (Convert.ToString(node1.InnerText.Trim()).Equals("SQLNS"))
                    {
                        // The SQLNS setting maps to the MYSQL tag, so the MySQL connection string,
                        // driver and escaping rule are used for it.
                        strCompressLibrary = "MYSQL";
                        node1 = objxmldoc.SelectSingleNode("/Configuration/Server/SQLNS");
                        if (node1 != null)
                        {
                            DBServer = Convert.ToString(node1.InnerText.Trim());
                        }

                        // Each lookup that finds no node leaves its value empty instead of
                        // failing, so a partial file still yields a tag with some empty fields.
                        node1 = objxmldoc.SelectSingleNode("/Configuration/DBName/SQLNS");
                        if (node1 != null)
                        {
                            DBName = Convert.ToString(node1.InnerText.Trim());
                        }

                        node1 = objxmldoc.SelectSingleNode("/Configuration/User/SQLNS");
                        if (node1 != null)
                        {
                            DBUser = Convert.ToString(node1.InnerText.Trim());
                        }

                        node1 = objxmldoc.SelectSingleNode("/Configuration/Password/SQLNS");
                        if (node1 != null)
                        {
                            DBPass = Convert.ToString(node1.InnerText.Trim());
                        }

                        node1 = objxmldoc.SelectSingleNode("/Configuration/PortNo/SQLNS");
                        if (node1 != null)
                        {
                            DBPort = Convert.ToString(node1.InnerText.Trim());
                        }
                    }
                    else if (Convert.ToString(node1.InnerText.Trim()).Equals("MSSQL"))
                    {
                        strCompressLibrary = "MSSQL";
                        node1 = objxmldoc.SelectSingleNode("/Configuration/Server/MSSQL");
                        if (node1 != null)
                        {
                            DBServer = Convert.ToString(node1.InnerText.Trim());
                        }

                        node1 = objxmldoc.SelectSingleNode("/Configuration/DBName/MSSQL");
                        if (node1 != null)
                        {
                            DBName = Convert.ToString(node1.InnerText.Trim());
                        }

                        node1 = objxmldoc.SelectSingleNode("/Configuration/User/MSSQL");
                        if (node1 != null)
                        {
                            DBUser = Convert.ToString(node1.InnerText.Trim());
                        }

                        node1 = objxmldoc.SelectSingleNode("/Configuration/Password/MSSQL");
                        if (node1 != null)
                        {
                            DBPass = Convert.ToString(node1.InnerText.Trim());
                        }

                        node1 = objxmldoc.SelectSingleNode("/Configuration/PortNo/MSSQL");
                        if (node1 != null)
                        {
                            DBPort = Convert.ToString(node1.InnerText.Trim());
                            // Only the SQL Server branch converts the port to an int, because only
                            // the SQL Server connection string uses the numeric form.
                            DBPortNumber = GSTHelper.StringToInt(Convert.ToString(node1.InnerText.Trim()));
                        }

                    }
                    else if (Convert.ToString(node1.InnerText.Trim()).Equals("ORACLE"))
                    {
                        strCompressLibrary = "ORACLE";
                        node1 = objxmldoc.SelectSingleNode("/Configuration/Server/ORACLE");
                        if (node1 != null)
                        {
                            DBServer = Convert.ToString(node1.InnerText.Trim());
                        }

                        node1 = objxmldoc.SelectSingleNode("/Configuration/DBName/ORACLE");
                        if (node1 != null)
                        {
                            DBName = Convert.ToString(node1.InnerText.Trim());
                        }

                        node1 = objxmldoc.SelectSingleNode("/Configuration/User/ORACLE");
                        if (node1 != null)
                        {
                            DBUser = Convert.ToString(node1.InnerText.Trim());
                        }

                        node1 = objxmldoc.SelectSingleNode("/Configuration/Password/ORACLE");
                        if (node1 != null)
                        {
                            DBPass = Convert.ToString(node1.InnerText.Trim());
                        }

                        node1 = objxmldoc.SelectSingleNode("/Configuration/PortNo/ORACLE");
                        if (node1 != null)
                        {
                            // Oracle keeps the port as text, since it is placed directly inside
                            // the descriptor.
                            DBPort = Convert.ToString(node1.InnerText.Trim());
                        }
                    }
                }
            }

            return strCompressLibrary;
        }

        /// <summary>
        /// Opens a connection and builds a data adapter for the given select text, leaving both in
        /// objConnection and objDataAdapter. The caller must then call Fill and Close on the same
        /// instance. Returns false when no connection string is set, the tag matches no provider,
        /// or opening fails.
        /// </summary>
        private bool fillDataSet(string sqlSelectCommand)
        {
            bool mBlnRetValue = false;
            // An empty connection string returns false at once, without logging anything.
            if (mStrPCon.Length > 0)
            {
                try
                {
                    // The same three-way provider dispatch is repeated in fillDataSet,
                    // executeQuery, escapeSqlValue and both delete finally blocks. Adding a
                    // provider tag means adding a branch to each of them.
                    if (strCompressLibrary.ToString().ToUpper().Equals("MYSQL"))
                    {
                        // The connection is opened before the adapter is built, so Fill runs on an
                        // already open connection and leaves it open. The caller's Close is what
                        // releases it.
                        objConnection = new MySqlConnection(mStrPCon);
                        objConnection.Open();
                        objDataAdapter = new MySqlDataAdapter(sqlSelectCommand, objConnection);
                        mBlnRetValue = true;
                    }
                    else if (strCompressLibrary.ToString().ToUpper().Equals("MSSQL"))
                    {
                        objConnection = new SqlConnection(mStrPCon);
                        objConnection.Open();
                        objDataAdapter = new SqlDataAdapter(sqlSelectCommand, objConnection);
                        mBlnRetValue = true;
                    }
                    else if (strCompressLibrary.ToString().ToUpper().Equals("ORACLE"))
                    {
                        objConnection = new OracleConnection(mStrPCon);
                        objConnection.Open();
                        objDataAdapter = new OracleDataAdapter(sqlSelectCommand, objConnection);
                        mBlnRetValue = true;
                    }
                }
                catch (Exception ex)
                {
                    // Failures are only written to the log file. The false return is the caller's
                    // signal, and the caller maps it to STATUS_ERROR_DB_CONNECTION.
                    System.IO.File.AppendAllText(Path.Combine(GSTHelper.getPath(), "GSTStagingErrorException.log"), " msg=" + ex.Message + Environment.NewLine);
                }
            }
            return mBlnRetValue;
        }

        /// <summary>
        /// Runs one non-query statement inside a new transaction and leaves the connection and
        /// transaction open in the shared fields. It never commits or rolls back, so the caller
        /// must do both and close the connection. Returns true only when at least one row was
        /// affected.
        /// </summary>
        private bool executeQuery(string sqlCommand, ref WebtelException.WebtelException webex)
        {
            bool mBlnRetValue = false;
            // The error codes below are set on WebtelError, taken from the caller's webex. The
            // delete methods later read webex.ErrorCode to choose between commit and rollback.
            WebtelError = webex;
            if (mStrPCon.Length > 0)
            {
                try
                {
                    if (strCompressLibrary.ToString().ToUpper().Equals("MYSQL"))
                    {
                        objConnection = new MySqlConnection(mStrPCon);
                        objConnection.Open();
                        // The transaction is begun on the freshly opened connection and attached
                        // to the command. It is still pending when this method returns.
                        objMYSQLTrans = objConnection.BeginTransaction();
                        MySqlCommand objMySqlCommand = new MySqlCommand();
                        objMySqlCommand.Connection = objConnection;
                        objMySqlCommand.CommandType = CommandType.Text;
                        objMySqlCommand.CommandText = sqlCommand;
                        objMySqlCommand.Transaction = objMYSQLTrans;
                        // A statement that affects zero rows returns false without setting any
                        // error code. The delete callers then treat it like a connection error and
                        // roll back, so a delete that matches nothing counts as a failure.
                        if (objMySqlCommand.ExecuteNonQuery() > 0)
                        {
                            mBlnRetValue = true;
                            WebtelError.ErrorCode = RegistrationCommn.GSTConstants.STATUS_SUCCESS_COMPLITION;
                        }
                    }
                    else if (strCompressLibrary.ToString().ToUpper().Equals("MSSQL"))
                    {
                        objConnection = new SqlConnection(mStrPCon);
                        objConnection.Open();
                        objMSSQLTrans = objConnection.BeginTransaction();
                        SqlCommand objSqlCommand = new SqlCommand();
                        objSqlCommand.Connection = objConnection;
                        objSqlCommand.CommandType = CommandType.Text;
                        objSqlCommand.CommandText = sqlCommand;
                        objSqlCommand.Transaction = objMSSQLTrans;
                        if (objSqlCommand.ExecuteNonQuery() > 0)
                        {
                            mBlnRetValue = true;
                            WebtelError.ErrorCode = RegistrationCommn.GSTConstants.STATUS_SUCCESS_COMPLITION;
                        }
                    }
                    else if (strCompressLibrary.ToString().ToUpper().Equals("ORACLE"))
                    {
                        objConnection = new OracleConnection(mStrPCon);
                        objConnection.Open();
                        objORATrans = objConnection.BeginTransaction();
                        OracleCommand objOracleCommand = new OracleCommand();
                        objOracleCommand.Connection = objConnection;
                        objOracleCommand.CommandType = CommandType.Text;
                        objOracleCommand.CommandText = sqlCommand;
                        objOracleCommand.Transaction = objORATrans;
                        if (objOracleCommand.ExecuteNonQuery() > 0)
                        {
                            mBlnRetValue = true;
                            WebtelError.ErrorCode = RegistrationCommn.GSTConstants.STATUS_SUCCESS_COMPLITION;
                        }
                    }
                }
                catch (Exception ex)
                {
                    // The transaction field may still be null here if opening failed before
                    // BeginTransaction. The callers' finally blocks check for null before rolling
                    // back.
                    mBlnRetValue = false;
                    WebtelError.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                    ProcessLogErrorClass.ProcessLogError(WebtelError, ex.Message);
                    // The log entry includes the provider tag, so failures from the three
                    // providers can be told apart in one file.
                    System.IO.File.AppendAllText(Path.Combine(GSTHelper.getPath(), "GSTStagingErrorException.log"), strCompressLibrary + " Error : " + Environment.NewLine + " msg=" + ex.Message + Environment.NewLine);
                }
            }
            return mBlnRetValue;
        }

        /// <summary>
        /// Prepares a text value for placement between single quotes in concatenated SQL. A single
        /// quote is doubled for every provider, so O'Neil becomes O''Neil. For MySQL each backslash
        /// is also doubled, because MySQL treats backslash as an escape character inside string
        /// literals.
        /// </summary>
        private string escapeSqlValue(string value)
        {
            if (value == null)
            {
                // A null value stays null, and C# string concatenation turns it into nothing in
                // the built text.
                return null;
            }
            string escapedValue = value.Replace("'", "''");
            if (strCompressLibrary.ToUpper().Equals("MYSQL"))
            {
                escapedValue = escapedValue.Replace("\\", "\\\\");
            }
            return escapedValue;
        }

        #endregion


        /// <summary>
        /// Returns the staging rows for one month and financial year, optionally narrowed by GSTIN
        /// and unit code, in a DataSet whose first table is named STATUS_1. The arguments come as
        /// Fyear then MonthId, the reverse of the details methods. When no connection string is
        /// configured, the DataSet is empty and webexception is left as passed in.
        /// </summary>
        public DataSet GetStagingErrorData(int Fyear, int MonthId, string gstin, string unitCode, ref WebtelException.WebtelException webexception)
        {
            // A new DataSet is returned on every path, so callers never receive null. An empty one
            // can mean either no configuration or a failure, and only the error code tells them
            // apart.
            DataSet dsData = new DataSet();
            String SQLQuery = string.Empty;
            if (mStrPCon.Length > 0)
            {
                try
                {
                    // The Oracle and non-Oracle texts are built in separate branches. Each branch
                    // picks one of four cases by whether gstin and unitCode are blank after Trim.
                    // For example, gstin "  " with unitCode "U1" counts as a blank GSTIN, so the
                    // third case runs and only unitCode is added.
                    if (strCompressLibrary.Trim().ToUpper().Equals("ORACLE"))
                    {
                        // A null gstin or unitCode throws on Trim here and ends in the catch
                        // below, which returns an empty DataSet with STATUS_ERROR_DB_CONNECTION.
                        if (gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            // Text values pass through escapeSqlValue, while MonthId and Fyear are
                            // ints concatenated directly.
                            SQLQuery = "" + escapeSqlValue(gstin) + "" + escapeSqlValue(unitCode) + "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + escapeSqlValue(unitCode) + "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + escapeSqlValue(gstin) + "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                    }
                    else
                    {
                        if (gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            // In the non-Oracle texts, MonthId is the value placed in the
                            // a.Msgtype In list, followed by the a.FullFinYear comparison with
                            // Fyear.
                            SQLQuery = "" + escapeSqlValue(gstin) + "" + escapeSqlValue(unitCode) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + escapeSqlValue(unitCode) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + escapeSqlValue(gstin) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                    }

                    // When fillDataSet returns false, no adapter was made, so Fill is skipped and
                    // only the error code is set.
                    if (fillDataSet(SQLQuery))
                    {
                        // Fill is dispatched at run time through the dynamic field. Close follows
                        // straight away because fillDataSet left the connection open.
                        objDataAdapter.Fill(dsData);
                        objConnection.Close();
                        // The first table is renamed so callers can find it by the STATUS_1
                        // constant. The three summary reads use this name and the three detail
                        // reads use STATUS_3.
                        dsData.Tables[0].TableName = RegistrationCommn.GSTConstants.STATUS_1;
                        webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_SUCCESS_COMPLITION;
                    }
                    else
                    {
                        webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                    }
                }
                catch (Exception ex)
                {
                    // The null guard matters because the failure may happen before any connection
                    // was assigned.
                    if (objConnection != null)
                    {
                        objConnection.Close();
                    }
                    // The message goes to both the log file and ProcessLogError. The caller sees
                    // only the error code and whatever DataSet content was filled before the
                    // failure.
                    System.IO.File.AppendAllText(Path.Combine(GSTHelper.getPath(), "GSTStagingErrorException.log"), " msg=" + ex.Message + Environment.NewLine);
                    ProcessLogErrorClass.ProcessLogError(webexception, ex.Message);
                    webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                }
            }

            return dsData;
        }

        /// <summary>
        /// Returns detail rows for one month and year by appending an And-joined filter to
        /// QUERY_STAGING_ERROR_DETAILS, with the first table named STATUS_3. Arguments come as
        /// MonthId then Fyear.
        /// </summary>
        public DataSet GetStagingErrorDetailsData(string ErrorMessage, int MonthId, int Fyear, string gstin, string unitCode, ref WebtelException.WebtelException webexception)
        {
            DataSet dsData = new DataSet();
            // Reassigning the ref parameter points the caller's variable at this newly constructed
            // instance. Anything the caller set on its earlier object is not seen or updated here.
            webexception = new WebtelException.WebtelException();
            if (mStrPCon.Length > 0)
            {
                try
                {
                    // The appended filter starts with " And", so the statement is only valid if
                    // the base constant ends inside a WHERE clause that the filter can extend.
                    string SQLQuery = "" + RegistrationCommn.GSTConstants.QUERY_STAGING_ERROR_DETAILS;
                    string SQLConditionalQuery = string.Empty;
                    // Both provider branches produce identical text in this method. The split only
                    // mirrors the structure of the other methods.
                    if (strCompressLibrary.Trim().ToUpper().Equals("ORACLE"))
                    {
                        if (gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            // An empty ErrorMessage adds only QUERY_CONDITION. Otherwise
                            // ErrorMessage follows it after " AND " exactly as given, so callers
                            // must pass a complete condition expression. For example, ErrorMessage
                            // "x = 1" yields QUERY_CONDITION AND x = 1.
                            SQLConditionalQuery = " And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + " And " + (Convert.ToString(ErrorMessage).Length == 0 ? RegistrationCommn.GSTConstants.QUERY_CONDITION : RegistrationCommn.GSTConstants.QUERY_CONDITION + " AND " + Convert.ToString(ErrorMessage) + "");
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            // gstin is compared with the a.GSTIN column and unitCode with the
                            // a.Branch_GSTIN column, each inside single quotes after escaping.
                            SQLConditionalQuery = " And a.GSTIN = '" + escapeSqlValue(gstin) + "' And a.Branch_GSTIN = '" + escapeSqlValue(unitCode) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + " And " + (Convert.ToString(ErrorMessage).Length == 0 ? RegistrationCommn.GSTConstants.QUERY_CONDITION : RegistrationCommn.GSTConstants.QUERY_CONDITION + " AND " + Convert.ToString(ErrorMessage) + "");
                        }
                        else if (gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = " And a.Branch_GSTIN = '" + escapeSqlValue(unitCode) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + " And " + (Convert.ToString(ErrorMessage).Length == 0 ? RegistrationCommn.GSTConstants.QUERY_CONDITION : RegistrationCommn.GSTConstants.QUERY_CONDITION + " AND " + Convert.ToString(ErrorMessage) + "");
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = " And a.GSTIN = '" + escapeSqlValue(gstin) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + " And " + (Convert.ToString(ErrorMessage).Length == 0 ? RegistrationCommn.GSTConstants.QUERY_CONDITION : RegistrationCommn.GSTConstants.QUERY_CONDITION + " AND " + Convert.ToString(ErrorMessage) + "");
                        }
                    }
                    else
                    {
                        if (gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = " And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + " And " + (Convert.ToString(ErrorMessage).Length == 0 ? RegistrationCommn.GSTConstants.QUERY_CONDITION : RegistrationCommn.GSTConstants.QUERY_CONDITION + " AND " + Convert.ToString(ErrorMessage) + "");
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = " And a.GSTIN = '" + escapeSqlValue(gstin) + "' And a.Branch_GSTIN = '" + escapeSqlValue(unitCode) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + " And " + (Convert.ToString(ErrorMessage).Length == 0 ? RegistrationCommn.GSTConstants.QUERY_CONDITION : RegistrationCommn.GSTConstants.QUERY_CONDITION + " AND " + Convert.ToString(ErrorMessage) + "");
                        }
                        else if (gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = " And a.Branch_GSTIN = '" + escapeSqlValue(unitCode) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + " And " + (Convert.ToString(ErrorMessage).Length == 0 ? RegistrationCommn.GSTConstants.QUERY_CONDITION : RegistrationCommn.GSTConstants.QUERY_CONDITION + " AND " + Convert.ToString(ErrorMessage) + "");
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = " And a.GSTIN = '" + escapeSqlValue(gstin) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + " And " + (Convert.ToString(ErrorMessage).Length == 0 ? RegistrationCommn.GSTConstants.QUERY_CONDITION : RegistrationCommn.GSTConstants.QUERY_CONDITION + " AND " + Convert.ToString(ErrorMessage) + "");
                        }
                    }

                    // Base query and chosen filter are joined into the single statement handed to
                    // fillDataSet. The four cases cover every blank/non-blank combination, so a
                    // filter is always chosen.
                    SQLQuery = SQLQuery + SQLConditionalQuery;
                    if (fillDataSet(SQLQuery))
                    {
                        objDataAdapter.Fill(dsData);
                        objConnection.Close();
                        // STATUS_3 names the detail table, keeping it apart from the STATUS_1
                        // summary table the other reads return.
                        dsData.Tables[0].TableName = RegistrationCommn.GSTConstants.STATUS_3;
                        webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_SUCCESS_COMPLITION;
                    }
                    else
                    {
                        webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                    }
                }
                catch (Exception ex)
                {
                    if (objConnection != null)
                    {
                        objConnection.Close();
                    }
                    System.IO.File.AppendAllText(Path.Combine(GSTHelper.getPath(), "GSTStagingErrorException.log"), " msg=" + ex.Message + Environment.NewLine);
                    ProcessLogErrorClass.ProcessLogError(webexception, ex.Message);
                    webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                }
            }

            return dsData;
        }

        /// <summary>
        /// Follows the same flow as GetStagingErrorData: the same four filter cases, then Fill,
        /// Close and a table named STATUS_1. Only the query text differs, and webexception is not
        /// replaced here.
        /// </summary>
        public DataSet GetStagingSuccessData(int Fyear, int MonthId, string gstin, string unitCode, ref WebtelException.WebtelException webexception)
        {
            DataSet dsData = new DataSet();
            String SQLQuery = string.Empty;
            if (mStrPCon.Length > 0)
            {
                try
                {
                    // A null gstin or unitCode fails on Trim in these conditions and is reported
                    // through the catch as STATUS_ERROR_DB_CONNECTION.
                    if (strCompressLibrary.Trim().ToUpper().Equals("ORACLE"))
                    {
                        if (gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + escapeSqlValue(gstin) + "" + escapeSqlValue(unitCode) + "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + escapeSqlValue(unitCode) + "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + escapeSqlValue(gstin) + "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                    }
                    else
                    {
                        if (gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + escapeSqlValue(gstin) + "" + escapeSqlValue(unitCode) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + escapeSqlValue(unitCode) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + escapeSqlValue(gstin) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                    }

                    if (fillDataSet(SQLQuery))
                    {
                        objDataAdapter.Fill(dsData);
                        objConnection.Close();
                        // Uses the summary table name STATUS_1, so callers of the success, error
                        // and pending summaries read the same table name.
                        dsData.Tables[0].TableName = RegistrationCommn.GSTConstants.STATUS_1;
                        webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_SUCCESS_COMPLITION;
                    }
                    else
                    {
                        webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                    }
                }
                catch (Exception ex)
                {
                    if (objConnection != null)
                    {
                        objConnection.Close();
                    }
                    System.IO.File.AppendAllText(Path.Combine(GSTHelper.getPath(), "GSTStagingErrorException.log"), " msg=" + ex.Message + Environment.NewLine);
                    ProcessLogErrorClass.ProcessLogError(webexception, ex.Message);
                    webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                }
            }

            return dsData;
        }

        /// <summary>
        /// Detail counterpart of GetStagingSuccessData. It replaces webexception, appends a filter
        /// to QUERY_STAGING_ERROR_DETAILS and names the result table STATUS_3. Unlike
        /// GetStagingErrorDetailsData, it takes no ErrorMessage and adds no QUERY_CONDITION.
        /// </summary>
        public DataSet GetStagingSuccessDetailsData(int MonthId, int Fyear, string gstin, string unitCode, ref WebtelException.WebtelException webexception)
        {
            DataSet dsData = new DataSet();
            webexception = new WebtelException.WebtelException();
            if (mStrPCon.Length > 0)
            {
                try
                {
                    // It starts from the same base constant as the error details method, so its
                    // rows differ only through the filter built below.
                    string SQLQuery = "" + RegistrationCommn.GSTConstants.QUERY_STAGING_ERROR_DETAILS;
                    string SQLConditionalQuery = string.Empty;
                    if (strCompressLibrary.Trim().ToUpper().Equals("ORACLE"))
                    {
                        if (gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = "" + MonthId + "" + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = "" + escapeSqlValue(gstin) + "" + escapeSqlValue(unitCode) + "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = "" + escapeSqlValue(unitCode) + "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = "" + escapeSqlValue(gstin) + "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                    }
                    else
                    {
                        if (gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = "" + escapeSqlValue(gstin) + "" + escapeSqlValue(unitCode) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = "" + escapeSqlValue(unitCode) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = "" + escapeSqlValue(gstin) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                    }

                    SQLQuery = SQLQuery + SQLConditionalQuery;
                    // As in the other reads, a false return from fillDataSet leaves the DataSet
                    // empty and sets the connection error code.
                    if (fillDataSet(SQLQuery))
                    {
                        objDataAdapter.Fill(dsData);
                        objConnection.Close();
                        dsData.Tables[0].TableName = RegistrationCommn.GSTConstants.STATUS_3;
                        webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_SUCCESS_COMPLITION;
                    }
                    else
                    {
                        webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                    }
                }
                catch (Exception ex)
                {
                    if (objConnection != null)
                    {
                        objConnection.Close();
                    }
                    System.IO.File.AppendAllText(Path.Combine(GSTHelper.getPath(), "GSTStagingErrorException.log"), " msg=" + ex.Message + Environment.NewLine);
                    ProcessLogErrorClass.ProcessLogError(webexception, ex.Message);
                    webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                }
            }

            return dsData;
        }

        /// <summary>
        /// Summary read for pending rows with the same flow as the other summary reads: four filter
        /// cases, Fill, Close and table STATUS_1. The year comes before the month in its arguments.
        /// </summary>
        public DataSet GetStagingPendingData(int Fyear, int MonthId, string gstin, string unitCode, ref WebtelException.WebtelException webexception)
        {
            DataSet dsData = new DataSet();
            String SQLQuery = "";
            if (mStrPCon.Length > 0)
            {
                try
                {
                    if (strCompressLibrary.Trim().ToUpper().Equals("ORACLE"))
                    {
                        if (gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + escapeSqlValue(gstin) + "" + escapeSqlValue(unitCode) + "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + escapeSqlValue(unitCode) + "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + escapeSqlValue(gstin) + "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                    }
                    else
                    {
                        if (gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + escapeSqlValue(gstin) + "" + escapeSqlValue(unitCode) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + escapeSqlValue(unitCode) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLQuery = "" + escapeSqlValue(gstin) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                    }

                    // The connection opened by fillDataSet is closed right after Fill on success
                    // and in the catch on failure, so none stays open past this call.
                    if (fillDataSet(SQLQuery))
                    {
                        objDataAdapter.Fill(dsData);
                        objConnection.Close();
                        dsData.Tables[0].TableName = RegistrationCommn.GSTConstants.STATUS_1;
                        webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_SUCCESS_COMPLITION;
                    }
                    else
                    {
                        webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                    }
                }
                catch (Exception ex)
                {
                    if (objConnection != null)
                    {
                        objConnection.Close();
                    }
                    System.IO.File.AppendAllText(Path.Combine(GSTHelper.getPath(), "GSTStagingErrorException.log"), " msg=" + ex.Message + Environment.NewLine);
                    ProcessLogErrorClass.ProcessLogError(webexception, ex.Message);
                    webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                }
            }

            return dsData;
        }

        /// <summary>
        /// Detail read for pending rows. Like the other detail reads, it replaces webexception with
        /// a new object, so callers must read the error code from the reference they get back.
        /// </summary>
        public DataSet GetStagingPendingDetailsData(int MonthId, int Fyear, string gstin, string unitCode, ref WebtelException.WebtelException webexception)
        {
            DataSet dsData = new DataSet();
            webexception = new WebtelException.WebtelException();
            if (mStrPCon.Length > 0)
            {
                try
                {
                    // It uses the same base constant and filter shapes as
                    // GetStagingSuccessDetailsData, with the result table named STATUS_3.
                    string SQLQuery = "" + RegistrationCommn.GSTConstants.QUERY_STAGING_ERROR_DETAILS;
                    string SQLConditionalQuery = string.Empty;
                    if (strCompressLibrary.Trim().ToUpper().Equals("ORACLE"))
                    {
                        if (gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = "" + escapeSqlValue(gstin) + "" + escapeSqlValue(unitCode) + "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = "" + escapeSqlValue(unitCode) + "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = "" + escapeSqlValue(gstin) + "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                    }
                    else
                    {
                        if (gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = "" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = "" + escapeSqlValue(gstin) + "" + escapeSqlValue(unitCode) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = "" + escapeSqlValue(unitCode) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                        else if (!gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                        {
                            SQLConditionalQuery = "" + escapeSqlValue(gstin) + "' And a.Msgtype In (" + MonthId + ") And a.FullFinYear = " + Fyear + "";
                        }
                    }

                    SQLQuery = SQLQuery + SQLConditionalQuery;
                    if (fillDataSet(SQLQuery))
                    {
                        objDataAdapter.Fill(dsData);
                        objConnection.Close();
                        dsData.Tables[0].TableName = RegistrationCommn.GSTConstants.STATUS_3;
                        webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_SUCCESS_COMPLITION;
                    }
                    else
                    {
                        webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                    }
                }
                catch (Exception ex)
                {
                    if (objConnection != null)
                    {
                        objConnection.Close();
                    }
                    System.IO.File.AppendAllText(Path.Combine(GSTHelper.getPath(), "GSTStagingErrorException.log"), " msg=" + ex.Message + Environment.NewLine);
                    ProcessLogErrorClass.ProcessLogError(webexception, ex.Message);
                    webexception.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                }
            }

            return dsData;
        }

        /// <summary>
        /// Deletes staging rows for one month and year, chosen by the IsCompleted and IsSuccess
        /// pair and the optional GSTIN and unit filters. executeQuery runs the statement in an open
        /// transaction. The finally block commits only when webex.ErrorCode is
        /// STATUS_SUCCESS_COMPLITION; otherwise it sets IsError and rolls back, then closes and
        /// clears the shared fields. Returns true only when rows were affected and the code stayed
        /// at success.
        /// </summary>
        public bool DeleteStagingData(string gstin, string unitCode, int Fyear, int Month, int IsCompleted, int IsSuccess, ref WebtelException.WebtelException webex)
        {
            bool blnResult = false;
            string strQuery = string.Empty;
            try
            {
                // Four status pairs are handled: (2,2), (1,1), (1,0) and (0,0). Any other pair
                // leaves strQuery empty, and that empty text still goes to executeQuery.
                if (IsCompleted == 2 && IsSuccess == 2)
                {
                    // Within each pair, four blank/non-blank cases decide which filter values are
                    // included. Here the gstin-only case comes before the unitCode-only case, the
                    // reverse of the read methods. For example, IsCompleted 1, IsSuccess 0, gstin
                    // "G1" and unitCode "" adds only gstin.
                    if (gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                    {
                        // Month and Fyear are ints and are concatenated without quotes.
                        strQuery = "" + Month + "" + Fyear;
                    }
                    else if (!gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                    {
                        strQuery = "" + escapeSqlValue(gstin) + "" + escapeSqlValue(unitCode) + "" + Month + "" + Fyear;
                    }
                    else if (!gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                    {
                        strQuery = "" + escapeSqlValue(gstin) + "" + Month + "" + Fyear;
                    }
                    else if (gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                    {
                        strQuery = "" + escapeSqlValue(unitCode) + "" + Month + "" + Fyear;
                    }
                }
                else if (IsCompleted == 1 && IsSuccess == 1)
                {
                    if (gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                    {
                        strQuery = "" + Month + "" + Fyear + "";
                    }
                    else if (!gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                    {
                        strQuery = "" + escapeSqlValue(gstin) + "" + escapeSqlValue(unitCode) + "" + Month + "" + Fyear + "";
                    }
                    else if (!gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                    {
                        strQuery = "" + escapeSqlValue(gstin) + "" + Month + "" + Fyear + "";
                    }
                    else if (gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                    {
                        strQuery = "" + escapeSqlValue(unitCode) + "" + Month + "" + Fyear + "";
                    }
                }
                else if (IsCompleted == 1 && IsSuccess == 0)
                {
                    if (gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                    {
                        strQuery = "" + Month + "" + Fyear + "";
                    }
                    else if (!gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                    {
                        strQuery = "" + escapeSqlValue(gstin) + "' And a.Branch_GSTIN = '" + escapeSqlValue(unitCode) + "" + Month + "" + Fyear + "";
                    }
                    else if (!gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                    {
                        strQuery = "" + escapeSqlValue(gstin) + "" + Month + "" + Fyear + "";
                    }
                    else if (gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                    {
                        strQuery = "" + escapeSqlValue(unitCode) + "" + Month + "" + Fyear + "";
                    }
                }
                else if (IsCompleted == 0 && IsSuccess == 0)
                {
                    if (gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                    {
                        strQuery = "" + Month + "" + Fyear + "";
                    }
                    else if (!gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                    {
                        strQuery = "" + escapeSqlValue(gstin) + "" + escapeSqlValue(unitCode) + "" + Month + "" + Fyear + "";
                    }
                    else if (!gstin.Trim().ToUpper().Equals("") && unitCode.Trim().ToUpper().Equals(""))
                    {
                        strQuery = "" + escapeSqlValue(gstin) + "" + Month + "" + Fyear + "";
                    }
                    else if (gstin.Trim().ToUpper().Equals("") && !unitCode.Trim().ToUpper().Equals(""))
                    {
                        strQuery = "" + escapeSqlValue(unitCode) + "" + Month + "" + Fyear + "";
                    }
                }

                // This method does not check mStrPCon itself. executeQuery returns false when it
                // is empty, which sends this method down the rollback path with null transactions.
                if (executeQuery(strQuery, ref webex))
                {
                    blnResult = true;
                }
                else
                {
                    blnResult = false;
                    // This overwrites whatever executeQuery set, so zero affected rows and
                    // connection failures look the same to the caller.
                    webex.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                }
            }
            catch (Exception ex)
            {
                blnResult = false;
                webex.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                // Exceptions raised while building the text, such as a null gstin reaching Trim,
                // land here before any transaction exists.
                ProcessLogErrorClass.ProcessLogError(webex, ex.Message);
            }
            finally
            {
                // The commit decision reads the error code rather than blnResult. On every path
                // above the two agree, because each false result also sets
                // STATUS_ERROR_DB_CONNECTION.
                if (webex.ErrorCode == RegistrationCommn.GSTConstants.STATUS_SUCCESS_COMPLITION)
                {
                    if (strCompressLibrary.Trim().ToUpper().Equals("MYSQL"))
                    {
                        // The null checks cover calls where executeQuery failed before
                        // BeginTransaction or returned early on an empty connection string.
                        if (objMYSQLTrans != null)
                        {
                            objMYSQLTrans.Commit();
                        }
                    }
                    else if (strCompressLibrary.Trim().ToUpper().Equals("MSSQL"))
                    {
                        if (objMSSQLTrans != null)
                        {
                            objMSSQLTrans.Commit();
                        }
                    }
                    else if (strCompressLibrary.Trim().ToUpper().Equals("ORACLE"))
                    {
                        if (objORATrans != null)
                        {
                            objORATrans.Commit();
                        }
                    }
                }
                else
                {
                    // IsError is set only on this path, so a successful call leaves IsError as it
                    // came in.
                    webex.IsError = true;
                    blnResult = false;
                    if (strCompressLibrary.Trim().ToUpper().Equals("MYSQL"))
                    {
                        if (objMYSQLTrans != null)
                        {
                            objMYSQLTrans.Rollback();
                        }
                    }
                    else if (strCompressLibrary.Trim().ToUpper().Equals("MSSQL"))
                    {
                        if (objMSSQLTrans != null)
                        {
                            objMSSQLTrans.Rollback();
                        }
                    }
                    else if (strCompressLibrary.Trim().ToUpper().Equals("ORACLE"))
                    {
                        if (objORATrans != null)
                        {
                            objORATrans.Rollback();
                        }
                    }
                }
                // Closing and nulling the shared fields lets the next call on this instance start
                // without a leftover connection or transaction.
                if (objConnection != null)
                {
                    objConnection.Close();
                }
                objConnection = null;
                objMYSQLTrans = null;
                objMSSQLTrans = null;
                objORATrans = null;
            }
            return blnResult;
        }

        /// <summary>
        /// Deletes one staging row by id inside an executeQuery transaction. If that affected a
        /// row, it writes a log entry built from objtransaction through
        /// objDBHelper.ExecuteNonQuery. The finally block commits or rolls back the delete based on
        /// the error code webex holds after the log call, so the helper's result decides whether
        /// the delete is kept. Fyear and Month appear only in the log statement.
        /// </summary>
        public bool DeleteStagingDataById(string id, int Fyear, int Month, GSTEntity.LogTransaction objtransaction, ref WebtelException.WebtelException webex)
        {
            bool blnResult = false;
            try
            {
                // id is concatenated as given, without escapeSqlValue, so it must already be valid
                // SQL text at that position.
                string strQuery = "" + id + "";
                if (executeQuery(strQuery, ref webex))
                {
                    // Text fields of objtransaction are escaped with this class's provider rule,
                    // while Fyear, Month, ClientId and ActionType are concatenated directly. A
                    // null objtransaction throws here and ends in the catch, which rolls back the
                    // delete.
                    strQuery = "" + Fyear + "" + Month + "" + objtransaction.ClientId + "" + escapeSqlValue(objtransaction.UserName) + "" + escapeSqlValue(objtransaction.ModuleName) + "" + escapeSqlValue(objtransaction.ActionName) + "" + objtransaction.ActionType + "" + escapeSqlValue(objtransaction.Remarks) + "";
                    // The log statement runs through objDBHelper rather than objConnection, and
                    // this class commits only the transaction executeQuery opened. The helper's
                    // return value becomes the method's result.
                    blnResult = _obj_GSTApplicatationClass.objDBHelper.ExecuteNonQuery(strQuery, ref webex);
                }
                else
                {
                    blnResult = false;
                    // A delete that affects no rows also arrives here, so no log entry is written
                    // for it.
                    webex.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                }
            }
            catch (Exception ex)
            {
                blnResult = false;
                webex.ErrorCode = RegistrationCommn.GSTConstants.STATUS_ERROR_DB_CONNECTION;
                ProcessLogErrorClass.ProcessLogError(webex, ex.Message);
            }
            finally
            {
                // The code read here is whatever the helper's ExecuteNonQuery left when the delete
                // succeeded, or STATUS_ERROR_DB_CONNECTION otherwise.
                if (webex.ErrorCode == RegistrationCommn.GSTConstants.STATUS_SUCCESS_COMPLITION)
                {
                    if (strCompressLibrary.Trim().ToUpper().Equals("MYSQL"))
                    {
                        if (objMYSQLTrans != null)
                        {
                            objMYSQLTrans.Commit();
                        }
                    }
                    else if (strCompressLibrary.Trim().ToUpper().Equals("MSSQL"))
                    {
                        if (objMSSQLTrans != null)
                        {
                            objMSSQLTrans.Commit();
                        }
                    }
                    else if (strCompressLibrary.Trim().ToUpper().Equals("ORACLE"))
                    {
                        if (objORATrans != null)
                        {
                            objORATrans.Commit();
                        }
                    }
                }
                else
                {
                    webex.IsError = true;
                    // blnResult is forced to false on rollback, even if the helper had returned
                    // true.
                    blnResult = false;
                    if (strCompressLibrary.Trim().ToUpper().Equals("MYSQL"))
                    {
                        if (objMYSQLTrans != null)
                        {
                            objMYSQLTrans.Rollback();
                        }
                    }
                    else if (strCompressLibrary.Trim().ToUpper().Equals("MSSQL"))
                    {
                        if (objMSSQLTrans != null)
                        {
                            objMSSQLTrans.Rollback();
                        }
                    }
                    else if (strCompressLibrary.Trim().ToUpper().Equals("ORACLE"))
                    {
                        if (objORATrans != null)
                        {
                            objORATrans.Rollback();
                        }
                    }
                }
                // Same cleanup as DeleteStagingData: close the connection and clear every shared
                // connection and transaction field.
                if (objConnection != null)
                {
                    objConnection.Close();
                }
                objConnection = null;
                objMYSQLTrans = null;
                objMSSQLTrans = null;
                objORATrans = null;
            }
            return blnResult;
        }
    }
}
