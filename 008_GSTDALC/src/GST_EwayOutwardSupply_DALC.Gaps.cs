using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_EwayOutwardSupply_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_EwayOutwardSupply_DALC
    {
        private static class DataSetFactory
        {
            public static DataSet Create() { return new DataSet(); }
        }

        private static class DictionaryFactory
        {
            public static Dictionary<string, string> Create() { return new Dictionary<string, string>(); }
        }

        private static class DictionaryWriter
        {
            public static void Add(Dictionary<string, string> columns, string key, string value) { columns.Add(key, value); }
        }

        private static class TextJoiner
        {
            public static string Concat(object[] parts) { return string.Concat(parts); }
        }

        private static class DataSetQuery
        {
            public static DataSet ExecuteDataSet<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new() { return DalcQueryRunner.Select(dalc, queries, ref error); }
        }
    }
}
