using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;

namespace GSTUtility
{
    /// <summary>Helpers shared by the business and data layers.</summary>
    public static class Utility
    {
        /// <summary>The text that stands for "no value".</summary>
        public const string C_STRING_NIL = "";

        /// <summary>The object a BinaryFormatter wrote into the bytes (the entity lists that cross remoting); null for null or empty bytes.</summary>
        public static object ConvertBytesToObject(byte[] data)
        {
            if (data == null || data.Length == 0)
                return null;
            using (MemoryStream stream = new MemoryStream(data))
            {
                return new BinaryFormatter().Deserialize(stream);
            }
        }

        /// <summary>The object in the bytes, as T (default when the bytes are empty).</summary>
        public static T fromByteArray<T>(byte[] data)
        {
            object value = ConvertBytesToObject(data);
            return value == null ? default(T) : (T)value;
        }

        /// <summary>The object written by a BinaryFormatter (null for null).</summary>
        public static byte[] toByteArray(object value)
        {
            if (value == null)
                return null;
            using (MemoryStream stream = new MemoryStream())
            {
                new BinaryFormatter().Serialize(stream, value);
                return stream.ToArray();
            }
        }

        /// <summary>
        /// The first and last day of a month of a financial year (April to March): months 4-12
        /// lie in the year the financial year starts, months 1-3 in the next one.
        /// </summary>
        public static void Acc_FinancialPeriod(int monthId, int financialYear, ref DateTime fromDate, ref DateTime toDate)
        {
            int year = monthId < 4 ? financialYear + 1 : financialYear;
            fromDate = new DateTime(year, monthId, 1);
            toDate = fromDate.AddMonths(1).AddDays(-1);
        }

        /// <summary>The value as a double; 0 for null, DBNull or text that is no number.</summary>
        public static double GetDouble(object value)
        {
            if (value == null || value == DBNull.Value)
                return 0;
            double result;
            return double.TryParse(Convert.ToString(value).Trim(), System.Globalization.NumberStyles.Any, System.Globalization.CultureInfo.InvariantCulture, out result) ? result : 0;
        }

        /// <summary>The rows of the table that match a filter written as "Where &lt;condition&gt;" (or the bare condition).</summary>
        public static DataRow[] ReturnFirstDataColumn(DataTable table, string whereClause)
        {
            string condition = (whereClause ?? "").Trim();
            if (condition.StartsWith("where ", StringComparison.OrdinalIgnoreCase))
                condition = condition.Substring(6).Trim();
            return table.Select(condition);
        }

        public static Dictionary<string, string> getNewDictionaryObject()
        {
            return new Dictionary<string, string>();
        }

        /// <summary>Sets (adds or replaces) the value under the key.</summary>
        public static void setDictionaryObjectValue(Dictionary<string, string> dictionary, string key, string value)
        {
            dictionary[key] = value;
        }

        public static string getFormattedString(string format, params object[] args)
        {
            return string.Format(format, args);
        }

        public static DataSet getDataSet()
        {
            return new DataSet();
        }

        /// <summary>The table of that name in the DataSet, null when there is none.</summary>
        public static DataTable getDataTablesInsideDataSet(DataSet ds, string tableName)
        {
            if (ds == null || !ds.Tables.Contains(tableName))
                return null;
            return ds.Tables[tableName];
        }

        /// <summary>The value as an int; 0 for null, DBNull or text that is no number.</summary>
        public static int getIntValueFromObject(object value)
        {
            return UtilityFunction.DBNullToint(value);
        }

        /// <summary>Whether the value's text equals the given text.</summary>
        public static bool getObjectComparsionWithString(object value, string text)
        {
            return string.Equals(Convert.ToString(value), text);
        }

        /// <summary>The exception's message and stack trace ("" for null).</summary>
        public static string GetException(Exception ex)
        {
            return ex == null ? "" : ex.ToString();
        }

        public static string physicalException(Exception ex)
        {
            return GetException(ex);
        }

        public static string getRuntimeErrorMessage(Exception ex)
        {
            return ex == null ? "" : ex.Message;
        }
    }
}
