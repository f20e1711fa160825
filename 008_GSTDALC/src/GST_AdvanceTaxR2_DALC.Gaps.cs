using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_AdvanceTaxR2_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_AdvanceTaxR2_DALC
    {
        private DataSet SelectRecords<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Select(this, queries, ref error);
        }

        private const string FUNCTION_NAME = "GST_AdvanceTaxR2_DALC";

        private static bool Execute<T>(BaseDALC dalc, string statement, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Execute(dalc, statement, ref error);
        }

        private static class ApplicationLogging
        {
            public static string ConvertExceptionToString(Exception ex) { return DalcLog.Format(ex); }
        }
    }
}
