/*
 * Forwards the SEZ variant of the settled import-of-goods read to
 * PurchaseIMPG_DALC.GetSatteledPurchaseIMPGSEZ, with long ids and the caller's exception slot
 * passed by ref unchanged.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.GetSatteledPurchaseIMPGSEZ, the query the facade reaches under this name.</summary>
    public static class SettledPurchaseImpgSezAccess
    {
        public static DataSet PurchaseIMPG_DALC_GetSatteledPurchaseIMPGSEZ(PurchaseIMPG_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetSatteledPurchaseIMPGSEZ(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
