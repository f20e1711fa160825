/*
 * Runs the month-range SEZ form of the comp purchase query on a caller-supplied PurchaseIMPG_DALC;
 * the range bounds pass through as given, and the WebtelException holder is shared by reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.Get2PurchageDataCompAnnuallyIMPGSEZ, the query the facade reaches under this name.</summary>
    public static class PurchaseImpgSezCompAnnualQuery
    {
        public static DataSet Get2PurchageDataCompAnnuallyIMPGSEZ(PurchaseIMPG_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref WebtelException.WebtelException webexception)
        {
            return dalc.Get2PurchageDataCompAnnuallyIMPGSEZ(AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
        }
    }
}
