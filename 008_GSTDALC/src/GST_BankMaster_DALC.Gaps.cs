using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_BankMaster_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_BankMaster_DALC
    {
        /// <summary>The table its selection reads (the one its update names).</summary>
        protected internal override string TableName { get { return "GST_Bank_Master"; } }

        private static Dictionary<string, string> hashDefault()
        {
            return new Dictionary<string, string>();
        }

        private static void hashReplaceOrAdd(Dictionary<string, string> table, string key, string value)
        {
            table[key] = value;
        }

        private void log(string kind, object text)
        {
            if (kind == "Exception")
                DalcLog.Error(BrasatiaError, text);
            else
                DalcLog.Info(BrasatiaError, text);
        }

        private static string generateException(Exception ex)
        {
            return DalcLog.Format(ex);
        }

        private DataSet select<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Select(this, queries, ref error);
        }

        private bool ExecuteNonTransactionManager<T>(List<string> statements, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Execute(this, statements, ref error);
        }
    }
}
