using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_PurchaseIMPG2B_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_PurchaseIMPG2B_DALC
    {
        /// <summary>The encoded table is not part of this source; this loader exists only so that its callers compile.</summary>
        private static string GET_PURCHASE_IMPGLIST { get { throw new NotSupportedException("The IMPG list SQL is not part of this source."); } }
        private static string Get_PurchageRegisterIMPG2B_BySupp { get { throw new NotSupportedException("The IMPG 2B SQL is not part of this source."); } }
        private static string Get_PurchageRegisterIMPG2B2_BySupp { get { throw new NotSupportedException("The IMPG 2B SQL is not part of this source."); } }

        private DataSet ExecuteDataSet<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Select(this, queries, ref error);
        }

        private static class GSTConstants
        {
            public enum PerfomanceType
            {
                GET_DALC_END,
                GET_DALC_ERROR
            }
        }

        private readonly BrasatiaException.ErrorHandler objErrorHandler = new BrasatiaException.ErrorHandler();

        private static partial class dpPerfomance
        {
            public static void AddParameter(WebtelException.WebtelException error, object text) { DalcLog.Info(error, text); }
        }
    }
}
