using System;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// The names under which BaseDALC, GSTApplicatationClass and the DALC classes call the MySQL
    /// helper, joined to the members of clsMySQLDatabaseUtil (GSTDALC.cs) that do the work.
    /// </summary>
    public partial class clsMySQLDatabaseUtil
    {
        /// <summary>The name under which GSTApplicatationClass reaches the server itself, with no database selected.</summary>
        public const string ServerConnectionName = "d_efaultdb";

        public bool SetConnection() { return Open(); }
        public bool OpenConnection() { return Open(); }
        public bool IsConnected() { return Open(); }
        public bool StartTransaction() { return BeginTransaction(); }
        public bool TransactionBegin() { return BeginTransaction(); }
        public bool CommitTransaction() { return Commit(); }
        public bool TransactionCommit() { return Commit(); }
        public bool RollBackTransaction() { return RollBack(); }
        public bool TransactionRollback() { return RollBack(); }
        public bool CloseConnection() { return Close(); }
        public int MySQLExecuteNonQuery(MySqlCommand Command) { return ExecuteNonQuery(Command); }
        public int ExecuteNonQueryDuplicate(clsMySQLDatabaseUtil Connection, MySqlCommand Command) { return Connection.ExecuteNonQuery(Command); }
        public object ExecuteScalarSP(ref MySqlCommand Command) { return ExecuteScalar(Command); }

        public bool open() { return Open(); }
        public bool close() { return Close(); }
        public object GetFirstValue(MySqlCommand Command) { return ExecuteScalar(Command); }
        public static clsMySQLDatabaseUtil GetMySQLDatabaseUtilForVersion(string DatabaseName) { return new clsMySQLDatabaseUtil(DatabaseName); }
        public static MySqlCommand getMySqlCommand() { return new MySqlCommand(); }
        public static System.Data.SqlClient.SqlCommand getMsSqlCommand() { return new System.Data.SqlClient.SqlCommand(); }

        /// <summary>The scalar an insert returned, with a database NULL read as no value.</summary>
        public object GetReturnValue(object Value)
        {
            return Value == DBNull.Value ? null : Value;
        }

        /// <summary>
        /// Registers the server-level connection (no database selected) under
        /// ServerConnectionName, proving it by opening it once as CreateMySQLConnection does.
        /// </summary>
        public static bool CreateMySQLServerConnection()
        {
            return SetConnection(GetMySqlConnectionString(""), ServerConnectionName);
        }
    }
}
