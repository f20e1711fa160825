using System.Collections.Generic;
using System.Data;
using GSTUtility;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// Runs SQL texts that carry their own parameters (?NAME / @NAME) on a DALC's MySQL connection:
    /// the DALC classes whose query helpers take a parameter list hand their connection here.
    /// The results are named as given, in order.
    /// </summary>
    internal static class DalcCommandRunner
    {
        public static DataSet Fill(clsMySQLDatabaseUtil connection, DatabaseType databaseType, IList<string> queries, IList<string> tableNames, IEnumerable<MySqlParameter> parameters, WebtelException.WebtelException error)
        {
            DataSet result = new DataSet();
            if (queries.Count == 0)
                return result;
            if (databaseType != DatabaseType.MySql)
            {
                if (error != null)
                    error.LogError("This query runs on the MySQL database only.");
                return result;
            }
            if (connection == null)
            {
                if (error != null)
                    error.LogError("The DALC has no open MySQL connection.");
                return result;
            }
            MySqlCommand command = new MySqlCommand();
            command.CommandType = CommandType.Text;
            if (parameters != null)
            {
                foreach (MySqlParameter parameter in parameters)
                    command.Parameters.Add(parameter);
            }
            try
            {
                if (connection.SetConnection())
                    result = MySqlDatabaseSetup.GetDataSet(connection, command, new List<string>(queries), new List<string>(tableNames));
            }
            finally
            {
                connection.CloseConnection();
            }
            return result;
        }
    }
}
