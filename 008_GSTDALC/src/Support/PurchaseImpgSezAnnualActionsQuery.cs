/*
 * Runs the yearly IMPG SEZ actions query on a caller-supplied PurchaseIMPG_DALC with no month key;
 * it takes a WebtelException holder directly rather than a BrasatiaException one.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.Get2PurchageDataAnnualActionsIMPGSEZ, the query the facade reaches under this name.</summary>
    public static class PurchaseImpgSezAnnualActionsQuery
    {
        public static DataSet Get2PurchageDataAnnualActionsIMPGSEZ(PurchaseIMPG_DALC dalc, long AssesseeId, long PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            return dalc.Get2PurchageDataAnnualActionsIMPGSEZ(AssesseeId, PremiseId, Fyear, ref webexception);
        }
    }
}
