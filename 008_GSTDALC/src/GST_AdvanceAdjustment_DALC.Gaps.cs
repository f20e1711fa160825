using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_AdvanceAdjustment_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_AdvanceAdjustment_DALC
    {
        private static class DatabaseHandler
        {
            /// <summary>Calls the procedures of Query (joined by ";"), each with the "&amp;"-joined "@name=value" pairs of Parameter, as a named request.</summary>
            public static DataSet ExecuteDataset<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
            {
                string parameters = Convert.ToString(queries[GSTUtility.CommonConstants.Parameter]).Replace("&", "");
                string request = string.Empty;
                foreach (string procedure in Convert.ToString(queries[GSTUtility.CommonConstants.Query]).Split(';'))
                    request += "#" + procedure + "@" + parameters + "@";
                return DalcQueryRunner.Select(dalc, new Dictionary<string, string> { { GSTUtility.CommonConstants.Query, request } }, ref error);
            }

            public static DataSet ExecuteDataset<T>(BaseDALC dalc, string procedureName, List<MySql.Data.MySqlClient.MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Procedure(dalc, procedureName, parameters, ref error);
            }

            public static bool ExecuteNonQuery<T>(BaseDALC dalc, string statement, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Execute(dalc, statement, ref error);
            }
        }
    }
}
