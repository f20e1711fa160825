/*
 * Gives GST_TallyImportSettingMas_DALC its helpers. RetrieveData and DeleteTableDataList send work
 * to DalcQueryRunner on this instance. Two factories return new, empty objects on every call.
 * Message and name constants are included, along with two sets of call fragments for the
 * import-settings procedure, one for MySQL and one for SQL Server. The two sets use the same
 * member names, so code that builds the call from them reads the same for either database.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_TallyImportSettingMas_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_TallyImportSettingMas_DALC
    {
        /// <summary>
        /// Each call returns a new empty map, so callers never share parameters.
        /// </summary>
        private static Dictionary<string, string> GetModeParameterTable()
        {
            return new Dictionary<string, string>();
        }

        private static class Utility
        {
            /// <summary>
            /// Returns a new empty DataSet each time.
            /// </summary>
            public static DataSet GetEmptyDataSet() { return new DataSet(); }
        }

        /// <summary>
        /// Runs the select on this instance, with the error object passed by reference.
        /// </summary>
        private DataSet RetrieveData<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Select(this, queries, ref error);
        }

        private static class ApplicationMsg
        {
            public const string msgSuccess = "msgSuccess";
            public const string msgFailed = "msgFailed";
        }

        private static class ConstantLib
        {
            public static void exceptionLog(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        private static class ExceptioFlow
        {
            public static string DALCException(Exception ex) { return DalcLog.Format(ex); }
        }

        private static class DatabaseType
        {
            /// <summary>
            /// Maps these local names onto the GSTUtility.DatabaseType values.
            /// </summary>
            public const GSTUtility.DatabaseType MSSQL = GSTUtility.DatabaseType.MsSql;
            public const GSTUtility.DatabaseType MYSQL = GSTUtility.DatabaseType.MySql;
        }

        private static class GSTConstants
        {
            public const string IMPORTFROMTALLY_TBL = "IMPORTFROMTALLY_TBL";
            public const string PARAMETERSEP = ",";
            /// <summary>
            /// FUN_STRT and FUN_ERR end in a space, so any text appended to them stays separated
            /// from the prefix.
            /// </summary>
            public const string FUN_STRT = "FUN_STRT ";
            public const string FUN_ERR = "FUN_ERR ";
        }

        /// <summary>The call of the import-settings procedure, positional arguments.</summary>
        private static class MySQLConstants
        {
            /// <summary>
            /// Positional form with empty parameter names. Joining the prefix, the value 5,
            /// PARAMETERSEP, the value 7 and SP_CLOSE gives "call GST_GetImportFromTally_SP(5,7)".
            /// </summary>
            public static class TransactionTables { public const string GST_GetImportFromTally_SP = "call GST_GetImportFromTally_SP("; }
            public static class SPparameterName { public const string AssesseeId = ""; public const string PremiseId = ""; }
            public const string SP_CLOSE = ")";
        }

        private static class MSSQLConstants
        {
            public static class TransactionTables { public const string GST_GetImportFromTally_SP = "exec GST_GetImportFromTally_SP "; }
            public static class SPparameterName { public const string AssesseeId = "@AssesseeId="; public const string PremiseId = "@PremiseId="; }
            public const string SP_CLOSE = "";
        }

        /// <summary>
        /// Each statement is turned into text with Convert.ToString, then run on this instance
        /// through DalcQueryRunner.Execute, whose result is returned.
        /// </summary>
        private bool DeleteTableDataList<T>(ArrayList statements, ref T error) where T : WebtelException.WebtelException, new()
        {
            List<string> list = new List<string>();
            foreach (object statement in statements)
                list.Add(Convert.ToString(statement));
            return DalcQueryRunner.Execute(this, list, ref error);
        }
    }
}
