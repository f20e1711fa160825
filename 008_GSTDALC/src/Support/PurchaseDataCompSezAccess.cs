/*
 * Runs the SEZ variant of the monthly comp purchase query on a caller-supplied PurchaseIMPG_DALC,
 * with the keys unchanged and the error holder passed by reference so the caller sees what the
 * query sets.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.Get2PurchageDataCompSEZ, the query the facade reaches under this name.</summary>
    public static class PurchaseDataCompSezAccess
    {
        public static DataSet PurchaseIMPG_DALC_Get2PurchageDataCompSEZ(PurchaseIMPG_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.Get2PurchageDataCompSEZ(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
