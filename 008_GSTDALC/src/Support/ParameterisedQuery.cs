using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>
    /// Runs the SQL the DALC methods written for the facade pieces send, on the company database
    /// (clsMySQLDatabaseUtil), with every value as a MySQL parameter: the arguments after the SQL
    /// are name/value pairs ("@name", value, ...). Failures are written to the caller's error object.
    /// </summary>
    internal static class ParameterisedQuery
    {
        /// <summary>The rows of one query, as the DataSet table tableName (an empty DataSet when the database can't be reached).</summary>
        public static DataSet Select<T>(string database, string tableName, string sql, ref T webexception, params object[] parameters) where T : WebtelException.WebtelException
        {
            return Select(database, new List<string> { tableName }, new List<string> { sql }, ref webexception, parameters);
        }

        /// <summary>The rows of each query (same parameters for all), each as the DataSet table of the same index.</summary>
        public static DataSet Select<T>(string database, List<string> tableNames, List<string> queries, ref T webexception, params object[] parameters) where T : WebtelException.WebtelException
        {
            DataSet ds = new DataSet();
            if (!clscustomValidation.CompDetails(database))
            {
                DalcLog.Error(webexception, "The database " + database + " could not be reached");
                return ds;
            }
            clsMySQLDatabaseUtil db = new clsMySQLDatabaseUtil(database);
            try
            {
                if (db.OpenConnection())
                    ds = db.GetDataSet(Command(parameters), queries, tableNames);
                else
                    DalcLog.Error(webexception, "The database " + database + " could not be opened");
            }
            catch (Exception ex)
            {
                DalcLog.Error(webexception, DalcLog.Format(ex));
            }
            finally
            {
                db.CloseConnection();
            }
            return ds;
        }

        /// <summary>Runs the statements in one transaction; true when all of them ran.</summary>
        public static bool Execute<T>(string database, List<string> statements, ref T webexception, params object[] parameters) where T : WebtelException.WebtelException
        {
            return Run(database, statements, ref webexception, parameters) >= 0;
        }

        /// <summary>Runs the statements in one transaction; the number of rows they changed, or -1 when one of them failed.</summary>
        public static long Run<T>(string database, List<string> statements, ref T webexception, params object[] parameters) where T : WebtelException.WebtelException
        {
            if (!clscustomValidation.CompDetails(database))
            {
                DalcLog.Error(webexception, "The database " + database + " could not be reached");
                return -1;
            }
            clsMySQLDatabaseUtil db = new clsMySQLDatabaseUtil(database);
            long changed = -1;
            try
            {
                if (db.OpenConnection() && db.StartTransaction())
                {
                    changed = 0;
                    foreach (string statement in statements)
                    {
                        MySqlCommand cmd = Command(parameters);
                        cmd.CommandText = statement;
                        int rows = db.ExecuteNonQuery(cmd);
                        if (rows == -9)
                        {
                            changed = -1;
                            break;
                        }
                        changed += Math.Max(rows, 0);
                    }
                    if (changed >= 0)
                        db.CommitTransaction();
                    else
                    {
                        db.RollBackTransaction();
                        DalcLog.Error(webexception, "The statement failed: " + statements[0]);
                    }
                }
                else
                    DalcLog.Error(webexception, "The database " + database + " could not be opened");
            }
            catch (Exception ex)
            {
                changed = -1;
                DalcLog.Error(webexception, DalcLog.Format(ex));
            }
            finally
            {
                db.CloseConnection();
            }
            return changed;
        }

        public static bool Execute<T>(string database, string statement, ref T webexception, params object[] parameters) where T : WebtelException.WebtelException
        {
            return Execute(database, new List<string> { statement }, ref webexception, parameters);
        }

        /// <summary>
        /// Calls the stored procedures in order, each with its parameters, in one transaction, and adds
        /// their result sets to the list in order; true when all of them ran (none is added when one fails).
        /// </summary>
        public static bool Call<T>(string database, List<KeyValuePair<string, List<MySqlParameter>>> calls, List<DataTable> tables, ref T webexception) where T : WebtelException.WebtelException
        {
            if (!clscustomValidation.CompDetails(database))
            {
                DalcLog.Error(webexception, "The database " + database + " could not be reached");
                return false;
            }
            try
            {
                using (MySqlConnection connection = new MySqlConnection(clsMySQLDatabaseUtil.GetMySqlConnectionString(database)))
                {
                    connection.Open();
                    MySqlTransaction transaction = connection.BeginTransaction();
                    foreach (KeyValuePair<string, List<MySqlParameter>> call in calls)
                    {
                        MySqlCommand cmd = new MySqlCommand(call.Key, connection, transaction);
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.Parameters.AddRange(call.Value.ToArray());
                        DataSet ds = new DataSet();
                        new MySqlDataAdapter(cmd).Fill(ds);
                        while (ds.Tables.Count > 0)
                        {
                            tables.Add(ds.Tables[0]);
                            ds.Tables.RemoveAt(0);
                        }
                    }
                    transaction.Commit();
                    return true;
                }
            }
            catch (Exception ex)
            {
                tables.Clear();
                DalcLog.Error(webexception, DalcLog.Format(ex));
                return false;
            }
        }

        private static MySqlCommand Command(object[] parameters)
        {
            MySqlCommand cmd = new MySqlCommand();
            for (int i = 0; i + 1 < parameters.Length; i += 2)
                cmd.Parameters.AddWithValue(Convert.ToString(parameters[i]), parameters[i + 1] ?? DBNull.Value);
            return cmd;
        }
    }
}
