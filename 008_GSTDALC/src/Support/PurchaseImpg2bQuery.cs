/*
 * Runs the monthly 2B list query on a caller-supplied GST_PurchaseIMPG2B_DALC, adapting a
 * WebtelException holder to the BrasatiaException holder that the query takes.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_PurchaseIMPG2B_DALC.GetPurchageIMPG_2BList, the query the facade reaches under this name.</summary>
    public static class PurchaseImpg2bQuery
    {
        public static DataSet GetPurchageIMPG_2BList(GST_PurchaseIMPG2B_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            // A null holder, or one that is only a plain WebtelException, is replaced by a new
            // BrasatiaException.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetPurchageIMPG_2BList(AssesseeId, PremiseId, Fyear, MonthId, ref error);
            // The caller's variable always receives the query's holder, even where this replaces
            // the object it passed in.
            webexception = error;
            return result;
        }
    }
}
