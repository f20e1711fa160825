using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_Returns_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_Returns_DALC
    {
        private static class dataGenerator
        {
            public static DataSet ExecuteDataSet<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new() { return DalcQueryRunner.Select(dalc, queries, ref error); }
        }

        private static partial class brasatiaWriter
        {
            public static void Writelog(WebtelException.WebtelException error, object text) { DalcLog.Info(error, text); }
        }

        private static partial class objLogHandler
        {
            public static void WriteErrorLog(WebtelException.WebtelException error, object text) { DalcLog.Error(error, text); }
        }

        private static class clsDataLayerCreation
        {
            public static string GetThrowMessage(Exception ex) { return DalcLog.Format(ex); }
        }

        private static class ApplicationType
        {
            public const GSTUtility.DatabaseType Enterprise = GSTUtility.DatabaseType.MsSql;
            public const GSTUtility.DatabaseType General = GSTUtility.DatabaseType.MySql;
        }

        private static class ApplicationHandler
        {
            /// <summary>The digits of the text (a leading minus kept); "0" when it has none.</summary>
            public static string ReturnNumbers(string text)
            {
                System.Text.StringBuilder digits = new System.Text.StringBuilder();
                foreach (char c in text ?? string.Empty)
                {
                    if (char.IsDigit(c) || (c == '-' && digits.Length == 0))
                        digits.Append(c);
                }
                return digits.Length == 0 || digits.ToString() == "-" ? "0" : digits.ToString();
            }
        }
    }
}
