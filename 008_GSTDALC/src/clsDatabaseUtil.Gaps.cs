using System;
using System.Data.SqlClient;

namespace GSTDALC
{
    /// <summary>
    /// The names under which BaseDALC, GSTApplicatationClass and the DALC classes call the SQL
    /// Server helper, joined to the members of clsDatabaseUtil (clsDatabaseUtil.cs) that do the work.
    /// </summary>
    public partial class clsDatabaseUtil
    {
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
        public object ExecuteScaler(SqlCommand Command) { return ExecuteScalar(Command); }
        public object ExecuteScalarSP(ref SqlCommand Command) { return ExecuteScalar(Command); }

        public bool open() { return Open(); }
        public bool close() { return Close(); }
        public object GetFirstValue(SqlCommand Command) { return ExecuteScalar(Command); }
        public static clsDatabaseUtil GetDatabaseUtilsForVersion(string DatabaseName) { return new clsDatabaseUtil(DatabaseName); }
        public static SqlCommand getMsSqlCommand() { return new SqlCommand(); }

        /// <summary>The scalar an insert returned, with a database NULL read as no value.</summary>
        public object GetReturnValue(object Value)
        {
            return Value == DBNull.Value ? null : Value;
        }
    }
}
