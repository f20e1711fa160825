/*
 * Gives the account-package import code its database plumbing. It has one factory per provider for
 * unopened connections and adapters, ODBC command setup, null-tolerant closing, a blank-value test
 * and trace logging. Two OpenConnectionForAccPkg overloads either test a connection or run a
 * query. Callers open connections through CommandManager and close them through ConnectionManager,
 * and nothing here keeps a connection between calls.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_ImportFromAccPkg_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_ImportFromAccPkg_DALC
    {
        private static bool IsDBNullOrEmpty(object value)
        {
            // For example, null, DBNull.Value, "" and "   " all return true. The number 0 returns
            // false, because it converts to "0".
            return value == null || value == DBNull.Value || Convert.ToString(value).Trim().Length == 0;
        }

        private static class ObjBrasatiaException
        {
            /// <summary>
            /// The text goes to the System.Diagnostics trace listeners, not to the error object's
            /// log that the other helpers use.
            /// </summary>
            public static void WriteExceptionLog(string text) { System.Diagnostics.Trace.TraceError(text); }
        }

        private static class SUtils
        {
            public static string GetErrorInfo(Exception ex) { return DalcLog.Format(ex); }
        }

        /// <summary>Connections and adapters of the account package's database, by its kind.</summary>
        private static class ConnectionManager
        {
            /// <summary>
            /// Each connection factory returns a new object built from the string but not opened;
            /// the caller must open and close it.
            /// </summary>
            public static System.Data.SqlClient.SqlConnection GetSqlDatabaseConnection(string connection) { return new System.Data.SqlClient.SqlConnection(connection); }
            public static MySql.Data.MySqlClient.MySqlConnection GetMySQLDatabaseConnection(string connection) { return new MySql.Data.MySqlClient.MySqlConnection(connection); }
            public static Oracle.ManagedDataAccess.Client.OracleConnection GetOracleDatabaseConnection(string connection) { return new Oracle.ManagedDataAccess.Client.OracleConnection(connection); }
            public static System.Data.OleDb.OleDbConnection GetMsAccessDatabaseConnection(string connection) { return new System.Data.OleDb.OleDbConnection(connection); }
            public static System.Data.Odbc.OdbcConnection GetODBCDatabaseConnection(string connection) { return new System.Data.Odbc.OdbcConnection(connection); }
            /// <summary>
            /// The adapters come back as object, so the caller must cast to the provider's adapter
            /// type before calling Fill.
            /// </summary>
            public static object GetSqlDataAdapter(string sql, string connection) { return new System.Data.SqlClient.SqlDataAdapter(sql, connection); }
            public static object GetMySqlDataAdapter(string sql, string connection) { return new MySql.Data.MySqlClient.MySqlDataAdapter(sql, connection); }
            public static object GetOracleDataAdapter(string sql, string connection) { return new Oracle.ManagedDataAccess.Client.OracleDataAdapter(sql, connection); }
            public static object GetMsAccessDataAdapter(string sql, string connection) { return new System.Data.OleDb.OleDbDataAdapter(sql, connection); }

            /// <summary>
            /// A null connection is skipped, so this can run in a finally block even when creating
            /// the connection failed.
            /// </summary>
            public static void CloseConnection(System.Data.Common.DbConnection connection)
            {
                if (connection != null)
                    connection.Close();
            }
        }

        private static class CommandManager
        {
            /// <summary>
            /// There is no null check here, so a null connection throws NullReferenceException.
            /// </summary>
            public static void OpenConnection(System.Data.Common.DbConnection connection) { connection.Open(); }
            /// <summary>
            /// Returns a new OdbcCommand with no connection, type or text set yet; the DbServices
            /// methods fill those in.
            /// </summary>
            public static System.Data.Odbc.OdbcCommand GetSqlCommand() { return new System.Data.Odbc.OdbcCommand(); }
        }

        private static class DbServices
        {
            /// <summary>
            /// These three methods only set properties, so their order does not matter. All of them
            /// must run before the command executes.
            /// </summary>
            public static void InitializeCommand(System.Data.Odbc.OdbcCommand command, System.Data.Odbc.OdbcConnection connection) { command.Connection = connection; }
            public static void CreateCommand(System.Data.Odbc.OdbcCommand command, CommandType type) { command.CommandType = type; }
            public static void AddStatement(System.Data.Odbc.OdbcCommand command, string sql) { command.CommandText = sql; }
        }

        /// <summary>Opens and closes a connection to the accounting package's database (TestConnection): CONNECTION_SUCCESS (1) when it opened, as the login form counts it; else 0.</summary>
        public int OpenConnectionForAccPkg(string conString, GSTUtility.AcctPkgDatabaseType acctPkgDatabaseType)
        {
            // A TestConnection result of 0 becomes CONNECTION_SUCCESS, and any other value becomes
            // 0. For example, 0 gives CONNECTION_SUCCESS, while 3 gives 0.
            return TestConnection(conString, acctPkgDatabaseType) == 0 ? GSTUtility.Constants.CONNECTION_SUCCESS : 0;
        }

        /// <summary>Runs the query on the accounting package's database (FillAccountData).</summary>
        public DataSet OpenConnectionForAccPkg(string conString, GSTUtility.AcctPkgDatabaseType acctPkgDatabaseType, string qry)
        {
            // Only the qry parameter sets this overload apart. The DataSet it returns is
            // FillAccountData's result, unchanged.
            return FillAccountData(conString, acctPkgDatabaseType, qry);
        }
    }
}
