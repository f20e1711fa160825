/*
 * Runs the whole-year invoice-list query on a caller-supplied PurchageRegisterMaster2B_DALC;
 * unlike the monthly form it takes no month or transaction type, and the error holder is shared by
 * reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchageRegisterMaster2B_DALC.GetDataInvoiceslistYearly, the query the facade reaches under this name.</summary>
    public static class PurchaseRegisterYearlyAccess
    {
        public static DataSet GST2BPurchageRegisterMaster_DALC_GetDataInvoiceslistYearly(PurchageRegisterMaster2B_DALC dalc, long Assesseeid, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDataInvoiceslistYearly(Assesseeid, PremiseId, Fyear, ref webexception);
        }
    }
}
