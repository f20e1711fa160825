/*
 * Works like the non-SEZ dump wrapper but calls the SEZ variant of the read on the given
 * PurchaseIMPG_DALC.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.DumpGetbenum2PurchaseSEZ, the query the facade reaches under this name.</summary>
    public static class DumpBenum2PurchaseSezAccess
    {
        public static DataSet PurchaseIMPG_DALC_DumpGetbenum2PurchaseSEZ(PurchaseIMPG_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Arguments and the error object are forwarded unchanged.
            return dalc.DumpGetbenum2PurchaseSEZ(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
