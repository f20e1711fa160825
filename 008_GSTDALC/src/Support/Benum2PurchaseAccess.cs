/*
 * Forwards one month of an assessee's premise to PurchaseIMPG_DALC.GetBenum2Purchase. The caller's
 * BrasatiaException goes by ref, so any object the DALC assigns reaches the caller.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.GetBenum2Purchase, the query the facade reaches under this name.</summary>
    public static class Benum2PurchaseAccess
    {
        public static DataSet PurchaseIMPG_DALC_GetBenum2Purchase(PurchaseIMPG_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetBenum2Purchase(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
