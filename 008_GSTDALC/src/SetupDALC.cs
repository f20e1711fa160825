/*
 * Static forwarders for BaseDALC's SQL Server work: each method hands its arguments unchanged to
 * one clsDatabaseUtil member and returns that member's result.
 */
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The SQL Server statement builders and runners BaseDALC calls, joined to the clsDatabaseUtil
    /// members (clsDatabaseUtil.cs) that build and run them.
    /// </summary>
    public static class SetupDALC
    {
        /// <summary>
        /// The command goes by ref, so any command the builder assigns reaches the caller's
        /// variable; the bool returned is the builder's own result.
        /// </summary>
        public static bool SetObjInsert(EntityBaseNew objEntity, ref SqlCommand cmd)
        {
            return clsDatabaseUtil.GetInsertQuery(objEntity, ref cmd);
        }

        public static bool SetObjUpdate(EntityBaseNew objEntity, ref SqlCommand cmd)
        {
            return clsDatabaseUtil.GetUpdateQuretyNew(objEntity, ref cmd);
        }

        /// <summary>
        /// Without an id this overload builds the master delete, while the overload below builds
        /// the child delete for the given id.
        /// </summary>
        public static bool SetObjDelete(EntityBaseNew objEntity, ref SqlCommand cmd)
        {
            return clsDatabaseUtil.GetMasterDeleteQuery(objEntity, ref cmd);
        }

        public static bool SetObjDelete(EntityBaseNew objEntity, ref SqlCommand cmd, long id)
        {
            return clsDatabaseUtil.GetChildDeleteQuery(objEntity, ref cmd, id);
        }

        /// <summary>
        /// Unlike the builders, the runners are instance members of the given clsDatabaseUtil, so
        /// db must not be null.
        /// </summary>
        public static DataSet GetDataSet(clsDatabaseUtil db, SqlCommand cmd)
        {
            return db.GetDataSet(cmd);
        }

        public static DataSet GetDataSet(clsDatabaseUtil db, SqlCommand cmd, List<string> Querylist, List<string> QueryTableName)
        {
            return db.GetDataSet(cmd, Querylist, QueryTableName);
        }

        public static DataSet GetDataSet(clsDatabaseUtil db, SqlCommand cmd, Dictionary<string, string> lstQuery)
        {
            return db.GetDataSet(cmd, lstQuery);
        }

        /// <summary>
        /// Despite the shared name, this overload runs the named stored procedure with the
        /// parameter list instead of a query text.
        /// </summary>
        public static DataSet GetDataSet(clsDatabaseUtil db, SqlCommand cmd, string ProcedureName, List<SqlParameter> _ParameterList)
        {
            return db.ExecuteProcedure(cmd, ProcedureName, _ParameterList);
        }

        public static bool SetProcedureinsert(clsDatabaseUtil db, SqlCommand cmd, string ProcedureName, List<SqlParameter> _ParameterList)
        {
            return db.ExecuteProcedureinsert(cmd, ProcedureName, _ParameterList);
        }
    }
}
