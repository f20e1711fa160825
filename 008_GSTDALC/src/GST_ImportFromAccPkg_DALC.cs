/*
 * Connects to an external accounting-package database and either checks that a connection opens or
 * runs a caller-supplied query into a DataSet. Both methods choose the provider from
 * AcctPkgDatabaseType: SQL Server, MySQL, Oracle or ODBC DSN, with every other value handled as MS
 * Access through OleDb. Connections and adapters come from ConnectionManager, CommandManager and
 * DbServices. Failures are written with WriteExceptionLog and become a status code or a possibly
 * empty DataSet rather than an exception.
 */
using System;
using BrasatiaException;
using GSTUtility;
using GSTEntity;
using System.Data;
using System.Data.SqlClient;
using System.Data.OleDb;
using System.Data.Odbc;
using MySql.Data;
using MySql.Data.MySqlClient;
using Oracle.ManagedDataAccess.Client;

namespace GSTDALC
{
  public partial class GST_ImportFromAccPkg_DALC : BaseDALC
    {
        #region Class Constructor
        /// <summary>
        /// Constructor to initilize the base class object to access base methods and properties.
        /// </summary>
        public GST_ImportFromAccPkg_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
        #endregion

        /// <summary>
        /// check for connectionstatus 
        /// </summary>
        internal int TestConnection(string sConnection, AcctPkgDatabaseType sDBType)
        {
            // Status codes: 0 means the connection opened and closed without an exception, and 1
            // means an exception occurred in the selected branch.
            int iConnStatus = 0;
            // Each branch follows the same sequence of getting, opening and closing a connection,
            // differing only in the provider type, so a change to one branch usually belongs in
            // all five.
            if (sDBType == AcctPkgDatabaseType.SQLServer)
            {   //For SQL Server
                try
                {
                    SqlConnection cnSQLConnection = ConnectionManager.GetSqlDatabaseConnection(sConnection);
                    CommandManager.OpenConnection(cnSQLConnection);
                    iConnStatus = 0;
                    // If closing throws after a successful open, the catch still sets 1, so a
                    // result of 0 requires that both the open and the close succeed.
                    ConnectionManager.CloseConnection(cnSQLConnection);
                }
                catch (Exception ex)
                {
                    ObjBrasatiaException.WriteExceptionLog("Database connection check failed : " + SUtils.GetErrorInfo(ex));
                    iConnStatus = 1;
                }
            }
            else if (sDBType == AcctPkgDatabaseType.MYSQL)
            {   //For MySQL
                try
                {
                    MySqlConnection cnMySQLConnection = ConnectionManager.GetMySQLDatabaseConnection(sConnection);
                    CommandManager.OpenConnection(cnMySQLConnection);
                    iConnStatus = 0;
                    ConnectionManager.CloseConnection(cnMySQLConnection);
                }
                catch (Exception ex)
                {
                    ObjBrasatiaException.WriteExceptionLog("Database connection check failed : " + SUtils.GetErrorInfo(ex));
                    iConnStatus = 1;
                }
            }
            else if (sDBType == AcctPkgDatabaseType.Oracle)
            {   //For Oracle
                try
                {
                    OracleConnection cnOracleConnection = ConnectionManager.GetOracleDatabaseConnection(sConnection);
                    CommandManager.OpenConnection(cnOracleConnection);
                    iConnStatus = 0;
                    ConnectionManager.CloseConnection(cnOracleConnection);
                }
                catch (Exception ex)
                {
                    ObjBrasatiaException.WriteExceptionLog("Database connection check failed : " + SUtils.GetErrorInfo(ex));
                    iConnStatus = 1;
                }
            }
            else if (sDBType == AcctPkgDatabaseType.ODBC_DSN)
            {   //For ODBC DSN
                try
                {
                    OdbcConnection cnOdbcConnection = ConnectionManager.GetODBCDatabaseConnection(sConnection);
                    CommandManager.OpenConnection(cnOdbcConnection);
                    iConnStatus = 0;
                    ConnectionManager.CloseConnection(cnOdbcConnection);
                }
                catch (Exception ex)
                {
                    ObjBrasatiaException.WriteExceptionLog("Database connection check failed : " + SUtils.GetErrorInfo(ex));
                    iConnStatus = 1;
                }
            }
            else
            {   //For MsAccess
                // This else covers every enum value not tested above, not only Access, so a newly
                // added database type would reach OleDb unless a branch is added for it.
                try
                {
                    OleDbConnection cnOleDbConnection = ConnectionManager.GetMsAccessDatabaseConnection(sConnection);
                    CommandManager.OpenConnection(cnOleDbConnection);
                    iConnStatus = 0;
                    ConnectionManager.CloseConnection(cnOleDbConnection);
                }
                catch (Exception ex)
                {
                    ObjBrasatiaException.WriteExceptionLog("Database connection check failed : " + SUtils.GetErrorInfo(ex));
                    iConnStatus = 1;
                }
            }
            return iConnStatus;
        }//of TestConnection

        /// <summary>
        /// execute the query on the accounting package database and fill the data set
        /// </summary>
        internal DataSet FillAccountData(string sConnection, AcctPkgDatabaseType sDBType, string sBillQuery)
        {
            DataSet dsData = new DataSet();
            try
            {
                // The query runs only when IsDBNullOrEmpty reports false for it; otherwise the
                // empty DataSet is returned without any log entry.
                if (!(IsDBNullOrEmpty(sBillQuery)))
                {
                    // The database type is written through the exception log on every run,
                    // including successful ones.
                    ObjBrasatiaException.WriteExceptionLog("Account package database type : " + sDBType);
                    switch (sDBType)
                    {
                        case AcctPkgDatabaseType.SQLServer:
                            ((SqlDataAdapter)ConnectionManager.GetSqlDataAdapter(sBillQuery, sConnection)).Fill(dsData);
                            break;

                        case AcctPkgDatabaseType.MYSQL:
                            ((MySqlDataAdapter)ConnectionManager.GetMySqlDataAdapter(sBillQuery, sConnection)).Fill(dsData);
                            break;

                        case AcctPkgDatabaseType.Oracle:
                            ((OracleDataAdapter)ConnectionManager.GetOracleDataAdapter(sBillQuery, sConnection)).Fill(dsData);
                            break;
                        case AcctPkgDatabaseType.ODBC_DSN:
                            // The ODBC case builds its command by hand: it gets the connection,
                            // obtains a command from CommandManager, binds the two, sets the text
                            // command type and statement through DbServices, and fills through a
                            // new OdbcDataAdapter.
                            OdbcConnection ODBCDSNConnection = ConnectionManager.GetODBCDatabaseConnection(sConnection);
                            OdbcCommand ODBCDsnCommand =CommandManager.GetSqlCommand();
                            dsData = new DataSet();
                            DbServices.InitializeCommand(ODBCDsnCommand, ODBCDSNConnection);
                            DbServices.CreateCommand(ODBCDsnCommand, CommandType.Text);
                            DbServices.AddStatement(ODBCDsnCommand, sBillQuery);
                            new OdbcDataAdapter(ODBCDsnCommand).Fill(dsData);
                            break;
                        // The default case mirrors the else branch of TestConnection: any type not
                        // listed above is read through the MS Access OleDb adapter.
                        default:
                            ((OleDbDataAdapter)ConnectionManager.GetMsAccessDataAdapter(sBillQuery, sConnection)).Fill(dsData);
                            break;
                    }//of switch
                }
            }
            catch (Exception ex)
            {
                // Errors are logged and not rethrown, so the caller receives dsData as it stands;
                // from the return value alone, a failed query cannot be told apart from a query
                // that returned nothing.
                ObjBrasatiaException.WriteExceptionLog("Error while executing account package query : " + SUtils.GetErrorInfo(ex));
            }
            return dsData;
        }//of FillAccountData
    }
}
