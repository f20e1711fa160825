/*
 * Runs the month-range IMPG SEZ query on a caller-supplied PurchaseIMPG_DALC, passing MonthFrom
 * and MonthTo as given and sharing the WebtelException holder with the caller by reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.GetPurchageIMPGSEZAnnually, the query the facade reaches under this name.</summary>
    public static class PurchaseImpgSezAnnualQuery
    {
        public static DataSet GetPurchageIMPGSEZAnnually(PurchaseIMPG_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref WebtelException.WebtelException webexception)
        {
            return dalc.GetPurchageIMPGSEZAnnually(AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
        }
    }
}
