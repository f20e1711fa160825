using System;
using System.Collections.Generic;
using System.Data;
using GSTUtility;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// What SaleRegisterMaster_ELDABEX_DALC calls on itself and on helpers no file of this part
    /// holds: its query runner, the result table name it checks, the number converter and the
    /// application modes it compares ApplicationRegistration_DALC.ApplicationDatatype with.
    /// </summary>
    public partial class SaleRegisterMaster_ELDABEX_DALC
    {
        /// <summary>The name of the first result table (what a data adapter calls it).</summary>
        private const string OP_TABLE_NAME = "Table";

        /// <summary>The prefix of the collection keys that hold SQL texts; every other "@" key is a parameter.</summary>
        private const string QueryKeyPrefix = "@strSQL";

        /// <summary>
        /// The test and live modes of the e-invoice data. ApplicationRegistration_DALC.ApplicationDatatype
        /// holds the database type, which none of these modes is, so no comparison with them holds
        /// and the mode-dependent tables are not read.
        /// </summary>
        private static class ApplicationDatatype
        {
            public const DatabaseType Testing = (DatabaseType)101;
            public const DatabaseType TestingB2B = (DatabaseType)102;
            public const DatabaseType Live = (DatabaseType)103;
            public const DatabaseType LiveTest = (DatabaseType)104;
        }

        private static class convertor
        {
            /// <summary>The value as a number; DBNull and empty text give 0.</summary>
            public static int ToInt32(object value)
            {
                if (value == null || value == DBNull.Value || Convert.ToString(value).Trim().Length == 0)
                    return 0;
                return Convert.ToInt32(value);
            }
        }

        /// <summary>
        /// Runs every "@strSQL..." text of the collection, in the order they were added, with the
        /// other "@..." entries bound as parameters. The results are named as a data adapter names
        /// them: Table, Table1, Table2 ...
        /// </summary>
        private DataSet Execute(Dictionary<string, string> parameters, ref BrasatiaException.BrasatiaException webexception)
        {
            if (webexception == null)
                webexception = new BrasatiaException.BrasatiaException();
            List<string> queries = new List<string>();
            List<string> tableNames = new List<string>();
            List<MySqlParameter> bound = new List<MySqlParameter>();
            foreach (KeyValuePair<string, string> entry in parameters)
            {
                if (entry.Key.StartsWith(QueryKeyPrefix, StringComparison.OrdinalIgnoreCase))
                {
                    tableNames.Add(queries.Count == 0 ? OP_TABLE_NAME : OP_TABLE_NAME + queries.Count);
                    queries.Add(entry.Value);
                }
                else
                {
                    bound.Add(new MySqlParameter(entry.Key, entry.Value));
                }
            }
            return DalcCommandRunner.Fill(mysqlcon, AppDatabasetype, queries, tableNames, bound, webexception);
        }
    }
}
