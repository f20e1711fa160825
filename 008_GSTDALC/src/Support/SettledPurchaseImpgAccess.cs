/*
 * Forwards the settled import-of-goods purchase read for one assessee, premise, year and month to
 * PurchaseIMPG_DALC.GetSatteledPurchaseIMPG, with long ids and the exception slot passed straight
 * through.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.GetSatteledPurchaseIMPG, the query the facade reaches under this name.</summary>
    public static class SettledPurchaseImpgAccess
    {
        public static DataSet PurchaseIMPG_DALC_GetSatteledPurchaseIMPG(PurchaseIMPG_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetSatteledPurchaseIMPG(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
