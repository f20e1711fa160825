/*
 * Runs the monthly IMPG list query on a caller-supplied PurchaseIMPG_DALC; it calls
 * GetPurchageIMPGList, not GetPurchageIMPG, with the same keys and an error holder passed by
 * reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.GetPurchageIMPGList, the query the facade reaches under this name.</summary>
    public static class PurchaseImpgListAccess
    {
        public static DataSet PurchaseIMPG_DALC_GetPurchageIMPGList(PurchaseIMPG_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetPurchageIMPGList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
