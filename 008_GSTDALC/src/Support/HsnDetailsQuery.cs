/*
 * Fetches a month's invoice HSN details for one return type from a
 * GST2PurchageRegisterMaster_DALC.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetDataInvoicesHSNDetails, the call the facade reaches under this name.</summary>
    public static class HsnDetailsQuery
    {
        public static DataSet GetDataInvoicesHSNDetails(GST2PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, GSTUtility.ReturnType objReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            // Every argument, including the ReturnType, goes through unchanged, and the DALC
            // writes any failure into the shared ref exception.
            return dalc.GetDataInvoicesHSNDetails(AssesseeId, PremiseId, Fyear, MonthId, objReturnType, ref webexception);
        }
    }
}
