/*
 * Runs the monthly IMPG SEZ query on a caller-supplied PurchaseIMPG_DALC, passing the period keys
 * unchanged and sharing the error holder with the caller by reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.GetPurchageIMPGSEZ, the query the facade reaches under this name.</summary>
    public static class PurchaseImpgSezAccess
    {
        public static DataSet PurchaseIMPG_DALC_GetPurchageIMPGSEZ(PurchaseIMPG_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetPurchageIMPGSEZ(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
