using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What EcomSaleRegisterMaster_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class EcomSaleRegisterMaster_DALC
    {
        private static DataSet EmptyDataSet()
        {
            return new DataSet();
        }

        private static class DALCHelper
        {
            public static Dictionary<string, string> InitializeConditionDictionary() { return new Dictionary<string, string>(); }
        }

        private static class DataSetQuery
        {
            public static DataSet ExecuteDataSet<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new() { return DalcQueryRunner.Select(dalc, queries, ref error); }
        }

        private static partial class WebTelLogger
        {
            public static void Log(WebtelException.WebtelException error, object text) { DalcLog.Info(error, text); }
        }
    }
}
