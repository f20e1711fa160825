using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// Runs the query collections, statements and procedures that the DALC classes hand to their
    /// data-access helpers (each file names that helper differently), through BaseDALC's own
    /// GetDataSet, Update and ExecuteProcedure. A BrasatiaException is a WebtelException, so the
    /// error object the caller passes is the one the run fills.
    /// </summary>
    internal static class DalcQueryRunner
    {
        /// <summary>Runs each query of the collection (key = table name, value = SQL).</summary>
        public static DataSet Select<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            if (error == null)
                error = new T();
            WebtelException.WebtelException carrier = error;
            return dalc.GetDataSet(ToQueries(queries), ref carrier);
        }

        /// <summary>Runs a stored procedure with its MySQL parameters.</summary>
        public static DataSet Procedure<T>(BaseDALC dalc, string procedureName, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException, new()
        {
            if (error == null)
                error = new T();
            WebtelException.WebtelException carrier = error;
            return dalc.ExecuteProcedure(procedureName, parameters, ref carrier);
        }

        /// <summary>Runs a stored procedure with its SQL Server parameters.</summary>
        public static DataSet Procedure<T>(BaseDALC dalc, string procedureName, List<SqlParameter> parameters, ref T error) where T : WebtelException.WebtelException, new()
        {
            if (error == null)
                error = new T();
            WebtelException.WebtelException carrier = error;
            return dalc.ExecuteProcedureMsSql(procedureName, parameters, ref carrier);
        }

        /// <summary>Runs one statement (BaseDALC.Update(string)).</summary>
        public static bool Execute<T>(BaseDALC dalc, string statement, ref T error) where T : WebtelException.WebtelException, new()
        {
            if (error == null)
                error = new T();
            WebtelException.WebtelException carrier = error;
            return dalc.Update(statement, ref carrier);
        }

        /// <summary>Runs the statements in one transaction (BaseDALC.Update(List)).</summary>
        public static bool Execute<T>(BaseDALC dalc, List<string> statements, ref T error) where T : WebtelException.WebtelException, new()
        {
            if (error == null)
                error = new T();
            WebtelException.WebtelException carrier = error;
            return dalc.Update(statements, ref carrier);
        }

        private static Dictionary<string, string> ToQueries(IDictionary queries)
        {
            Dictionary<string, string> result = new Dictionary<string, string>();
            if (queries != null)
            {
                foreach (DictionaryEntry entry in queries)
                    result[Convert.ToString(entry.Key)] = Convert.ToString(entry.Value);
            }
            return result;
        }
    }
}
