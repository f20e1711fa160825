using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_2ATCSCreditReceived_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_2ATCSCreditReceived_DALC
    {
        private DataSet getparameters<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Select(this, queries, ref error);
        }

        private static partial class LogDALC
        {
            public static void CreateAuditTrail(WebtelException.WebtelException error, object text) { DalcLog.Info(error, text); }
            public static void DumpError(WebtelException.WebtelException error, object text) { DalcLog.Error(error, text); }
        }

        private static partial class LogDALC
        {
            public static string returnErrorString(Exception ex) { return DalcLog.Format(ex); }
        }
    }
}
