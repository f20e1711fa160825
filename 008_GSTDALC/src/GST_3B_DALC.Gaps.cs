/*
 * Gives GST_3B_DALC its helpers for building parameters, running procedures and logging. Parameter
 * builders turn a null value into DBNull.Value so the database gets NULL. ProcedureDao sends each
 * call to the MySQL or SQL Server path purely by the type of parameter list it is given, and first
 * creates an error object if the caller passed none. ProcedureDao also keeps result tables under a
 * text key. The logging helpers write through DalcLog against the error object they are handed.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_3B_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_3B_DALC
    {
        private static class SQLHelper
        {
            /// <summary>
            /// A null value becomes DBNull.Value, so a missing argument reaches SQL Server as NULL
            /// instead of as a parameter with no value.
            /// </summary>
            public static System.Data.SqlClient.SqlParameter MakeParam(string name, object value) { return new System.Data.SqlClient.SqlParameter(name, value ?? DBNull.Value); }
        }

        private static class mySqlHelper
        {
            /// <summary>
            /// The MySQL twin of MakeParam, with the same null-to-DBNull rule.
            /// </summary>
            public static MySql.Data.MySqlClient.MySqlParameter MakeMySqlParam(string name, object value) { return new MySql.Data.MySqlClient.MySqlParameter(name, value ?? DBNull.Value); }
        }

        private static class obj_SQLUtilities
        {
            /// <summary>
            /// Appends only. A parameter already in the list is added again, not replaced.
            /// </summary>
            public static void AddParametertoList<TParameter>(List<TParameter> parameters, TParameter parameter) { parameters.Add(parameter); }
        }

        /// <summary>The procedure runner and the display texts it reads out of the 3B result tables.</summary>
        private readonly ProcedureDao obj_GenericDAO = new ProcedureDao();
        /// <summary>
        /// A separate ProcedureDao instance, so tables stored through one instance's DisplayTexts
        /// are not visible through the other.
        /// </summary>
        private readonly ProcedureDao obj_MySqlGenericDAO = new ProcedureDao();

        private sealed class ProcedureDao
        {
            public readonly Dictionary<string, DataTable> DisplayTexts = new Dictionary<string, DataTable>();

            public List<MySql.Data.MySqlClient.MySqlParameter> CreateMySQlParameterList() { return new List<MySql.Data.MySqlClient.MySqlParameter>(); }
            public List<System.Data.SqlClient.SqlParameter> CreateParameterList() { return new List<System.Data.SqlClient.SqlParameter>(); }

            /// <summary>
            /// Uses the indexer, so storing under an existing key replaces the earlier table: the
            /// last write wins.
            /// </summary>
            public void FillDictionary(DataTable table, string key) { DisplayTexts[key] = table; }

            /// <summary>
            /// This overload is picked at compile time by the MySqlParameter list type. The
            /// matching overload below takes SqlClient lists.
            /// </summary>
            public DataSet SelectProcedure<T>(BaseDALC dalc, string procedureName, List<MySql.Data.MySqlClient.MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Procedure(dalc, procedureName, parameters, ref error);
            }

            public DataSet SelectProcedure<T>(BaseDALC dalc, string procedureName, List<System.Data.SqlClient.SqlParameter> parameters, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Procedure(dalc, procedureName, parameters, ref error);
            }

            public bool ExecuteProcedure<T>(BaseDALC dalc, string procedureName, List<MySql.Data.MySqlClient.MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException, new()
            {
                // Ensures the runner always receives an error object, even when the caller passed
                // null.
                if (error == null)
                    error = new T();
                // A ref T cannot be passed to a ref WebtelException parameter, so the error is
                // handed over through this base-typed variable.
                WebtelException.WebtelException carrier = error;
                // MySQL lists go to ExecuteProcedureinsert, while SqlClient lists go to
                // ExecuteProcedureinsertMsSql in the overload below.
                return dalc.ExecuteProcedureinsert(procedureName, parameters, ref carrier);
            }

            public bool ExecuteProcedure<T>(BaseDALC dalc, string procedureName, List<System.Data.SqlClient.SqlParameter> parameters, ref T error) where T : WebtelException.WebtelException, new()
            {
                if (error == null)
                    error = new T();
                WebtelException.WebtelException carrier = error;
                return dalc.ExecuteProcedureinsertMsSql(procedureName, parameters, ref carrier);
            }
        }

        private static partial class obj_BrasatiaException
        {
            /// <summary>
            /// Informational text goes to DalcLog.Info, and error text goes to DalcLog.Error in
            /// LogError. Both are logged against the given error object.
            /// </summary>
            public static void LogMessage(WebtelException.WebtelException error, object text) { DalcLog.Info(error, text); }
            public static void LogError(WebtelException.WebtelException error, object text) { DalcLog.Error(error, text); }
        }
    }
}
