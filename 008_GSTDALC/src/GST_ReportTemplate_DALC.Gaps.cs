using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_ReportTemplate_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_ReportTemplate_DALC
    {
        private const string _APPCONST_SUCCESS = "_APPCONST_SUCCESS";
        private const string _APPCONST_FAILURE = "_APPCONST_FAILURE";

        private sealed class GSTUtility_DataStructure
        {
            public Dictionary<string, string> GetHashJoin() { return new Dictionary<string, string>(); }
        }

        private static class GSTUtility_Constants
        {
            public const string CONDITION = "CONDITION";
        }

        /// <summary>The report query of the template list is not part of this source; the condition alone is no statement.</summary>
        private DataSet GetReportData<T>(Dictionary<string, string> joins, ref T error) where T : WebtelException.WebtelException, new()
        {
            throw new NotSupportedException("The report-template query is not part of this source.");
        }

        private static class WebtelSoftwares
        {
            public static class Utility
            {
                public static class DatabaseType
                {
                    public const GSTUtility.DatabaseType MYSQL = GSTUtility.DatabaseType.MySql;
                    public const GSTUtility.DatabaseType MSSQL = GSTUtility.DatabaseType.MsSql;
                }
            }
        }

        private static class _objGenericUtility
        {
            public static MySql.Data.MySqlClient.MySqlParameter CreateParameter(string name, object value)
            {
                return new MySql.Data.MySqlClient.MySqlParameter(name, value);
            }
        }

        private static class _objDataUtility
        {
            /// <summary>Puts 0 in place of the database nulls of the column.</summary>
            public static void ReplaceNullByZero(DataTable table, string column)
            {
                if (table == null || !table.Columns.Contains(column))
                    return;
                foreach (DataRow row in table.Rows)
                {
                    if (row[column] == DBNull.Value)
                        row[column] = 0;
                }
            }
        }

        private static class _objCommonUtility
        {
            public static DataTable GetDataTable(DataTable table, int copy) { return table; }
        }

        private static class _objExceptionHandling
        {
            public static void HandleException(WebtelException.WebtelException error, WebtelException.WebtelException failure)
            {
                DalcLog.Error(error, failure == null ? null : failure.ToString());
            }
        }
    }
}
