using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// What InwsupfromISD_DALC calls on helpers no file of this part holds: the query collection,
    /// the query, procedure and statement runners (joined to BaseDALC through DalcQueryRunner) and
    /// the log (joined to the error object through DalcLog).
    /// </summary>
    public partial class InwsupfromISD_DALC
    {
        private static class obj_ErrStr
        {
            public static Dictionary<string, string> GetDictionaryInstance()
            {
                return new Dictionary<string, string>();
            }
        }

        private static class obj_GSTSPData
        {
            public static DataSet SelectData<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }

            public static DataSet SpSelectData<T>(BaseDALC dalc, string procedureName, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Procedure(dalc, procedureName, parameters, ref error);
            }
        }

        private static class obj_DbOperation
        {
            public static bool ExecuteData<T>(BaseDALC dalc, string statement, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Execute(dalc, statement, ref error);
            }
        }

        private static class DALCHelper
        {
            /// <summary>Gives the result table the name callers look it up by.</summary>
            public static void Dt_Rename(DataTable table, string name)
            {
                if (table != null)
                    table.TableName = name;
            }
        }

        private static class obj_Log
        {
            public static void UpdateLogFile(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }
        }

        private static class obj_ErrorData
        {
            public static void FormErrorData(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }
    }
}
