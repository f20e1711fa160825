/*
 * Runs the IMPG purchase query over the months MonthFrom to MonthTo of one fiscal year on a
 * caller-supplied PurchaseIMPG_DALC, sharing the error holder by reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.GetPurchageIMPGAnnually, the query the facade reaches under this name.</summary>
    public static class PurchaseImpgAnnualAccess
    {
        public static DataSet PurchaseIMPG_DALC_GetPurchageIMPGAnnually(PurchaseIMPG_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetPurchageIMPGAnnually(AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
        }
    }
}
