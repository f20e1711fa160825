/*
 * Returns the monthly purchase summary from a caller-supplied GST_2PurchaseRegister_Rep_DALC;
 * callers reach it as GST_Purchaseregister_REMOTE, so a search for GetPurchaseSummary alone will
 * not find them.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_2PurchaseRegister_Rep_DALC.GetPurchaseSummary, the call the facade reaches under this name.</summary>
    public static class PurchaseRegisterQuery
    {
        public static DataSet GST_Purchaseregister_REMOTE(GST_2PurchaseRegister_Rep_DALC dalc, long AsseseeId, long Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetPurchaseSummary(AsseseeId, Premiseid, Fyear, Monthid, ref webexception);
        }
    }
}
