/*
 * Runs the yearly purchase-actions query on a caller-supplied PurchaseIMPG_DALC with no month key,
 * passing the error holder by reference so that whatever the query sets reaches the caller.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.Get2PurchageDataAnnualActions, the query the facade reaches under this name.</summary>
    public static class PurchaseAnnualActionsAccess
    {
        public static DataSet Get2PurchageDataAnnualActions(PurchaseIMPG_DALC dalc, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.Get2PurchageDataAnnualActions(AssesseeId, PremiseId, Fyear, ref webexception);
        }
    }
}
