namespace GSTDALC
{
    using System.Collections.Generic;
    using System.Data;
    using MySql.Data.MySqlClient;

    /// <summary>
    /// The MySQL runners BaseDALC calls on MySqlDatabaseSetup, joined to the clsMySQLDatabaseUtil
    /// members (GSTDALC.cs) that run them.
    /// </summary>
    internal sealed partial class MySqlDatabaseSetup
    {
        public static DataSet GetDataSet(clsMySQLDatabaseUtil db, MySqlCommand cmd, WebtelException.WebtelException webexception = null)
        {
            return db.GetDataSet(cmd, webexception);
        }

        public static DataSet GetDataSet(clsMySQLDatabaseUtil db, MySqlCommand cmd, List<string> Querylist, List<string> QueryTableName)
        {
            return db.GetDataSet(cmd, Querylist, QueryTableName);
        }

        public static DataSet GetDataSet(clsMySQLDatabaseUtil db, MySqlCommand cmd, Dictionary<string, string> lstQuery, WebtelException.WebtelException webexception)
        {
            return db.GetDataSet(cmd, lstQuery, webexception);
        }

        public static DataSet GetDataSet(clsMySQLDatabaseUtil db, MySqlCommand cmd, string ProcedureName, List<MySqlParameter> _ParameterList)
        {
            return db.ExecuteProcedure(cmd, ProcedureName, _ParameterList);
        }

        public static bool SetProcedureinsert(clsMySQLDatabaseUtil db, MySqlCommand cmd, string ProcedureName, List<MySqlParameter> _ParameterList)
        {
            return db.ExecuteProcedureinsert(cmd, ProcedureName, _ParameterList);
        }

        public static bool BeginTran(clsMySQLDatabaseUtil db)
        {
            return db.BeginTransaction();
        }

        public static bool CommitTran(clsMySQLDatabaseUtil db)
        {
            return db.Commit();
        }

        public static bool RollBackTran(clsMySQLDatabaseUtil db)
        {
            return db.RollBack();
        }

        /// <summary>
        /// Runs an insert and returns the new master id: the scalar it returns, or, when it returns
        /// none, the value of its output parameter of the given name.
        /// </summary>
        public static object MySqlCommandExecuteScalarMasterID(clsMySQLDatabaseUtil db, MySqlCommand cmd, string outParamName)
        {
            object result = db.ExecuteScalar(cmd);
            if ((result == null || result == System.DBNull.Value) && cmd.Parameters.Contains(outParamName))
                result = cmd.Parameters[outParamName].Value;
            return result;
        }
    }
}
