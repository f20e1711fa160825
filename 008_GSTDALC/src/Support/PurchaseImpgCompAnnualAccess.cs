/*
 * Runs the month-range form of Get2PurchageDataComp on a caller-supplied PurchaseIMPG_DALC;
 * MonthFrom and MonthTo pass through as given, and the error holder is shared by reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.Get2PurchageDataCompAnnually, the query the facade reaches under this name.</summary>
    public static class PurchaseImpgCompAnnualAccess
    {
        public static DataSet PurchaseIMPG_DALC_Get2PurchageDataCompAnnually(PurchaseIMPG_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.Get2PurchageDataCompAnnually(AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception);
        }
    }
}
