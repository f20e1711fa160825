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
            public static DataSet ExecuteDataset<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Select(dalc, queries, ref error);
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
