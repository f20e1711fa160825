/*
 * Runs the monthly IMPG purchase query on a caller-supplied PurchaseIMPG_DALC, passing the period
 * keys unchanged and sharing the error holder with the caller by reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.GetPurchageIMPG, the query the facade reaches under this name.</summary>
    public static class PurchaseImpgAccess
    {
        public static DataSet PurchaseIMPG_DALC_GetPurchageIMPG(PurchaseIMPG_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetPurchageIMPG(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
