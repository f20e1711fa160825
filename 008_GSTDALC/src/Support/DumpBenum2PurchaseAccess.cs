/*
 * Forwards one dump read to the given PurchaseIMPG_DALC for one assessee, premise, year and month.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.DumpGetbenum2Purchase, the query the facade reaches under this name.</summary>
    public static class DumpBenum2PurchaseAccess
    {
        public static DataSet PurchaseIMPG_DALC_DumpGetbenum2Purchase(PurchaseIMPG_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Arguments and the error object pass through untouched, by reference.
            return dalc.DumpGetbenum2Purchase(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
