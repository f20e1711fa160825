/*
 * Sends a list of generic insert queries to a caller-supplied PurchageRegisterMaster2B_DALC and
 * returns its bool. It bridges the caller's WebtelException reference to the BrasatiaException the
 * DALC expects.
 */
using System.Collections.Generic;
using GSTDALC;
using GSTEntity;

namespace Support
{
    /// <summary>Runs the generic insert queries through PurchageRegisterMaster2B_DALC.Get2BInsertPurchaseDynamicQrydata.</summary>
    public static class GenericQueryExecutor
    {
        public static bool Get2BInsertPurchaseDynamicQrydata(PurchageRegisterMaster2B_DALC dalc, List<GST_GenericInsertQuery> queries, ref WebtelException.WebtelException webexception)
        {
            // A null or differently typed error object is replaced by a new BrasatiaException. The
            // caller gets that new object back through webexception.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            bool result = dalc.Get2BInsertPurchaseDynamicQrydata(queries, ref error);
            webexception = error;
            return result;
        }
    }
}
