/*
 * Runs the monthly comp purchase query on a caller-supplied PurchaseIMPG_DALC, passing the four
 * period keys unchanged and sharing the error holder with the caller by reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.Get2PurchageDataComp, the query the facade reaches under this name.</summary>
    public static class PurchaseDataCompAccess
    {
        public static DataSet PurchaseIMPG_DALC_Get2PurchageDataComp(PurchaseIMPG_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.Get2PurchageDataComp(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
