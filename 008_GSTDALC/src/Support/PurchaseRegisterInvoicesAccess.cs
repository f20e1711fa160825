/*
 * Runs the monthly invoice-list query on a caller-supplied PurchageRegisterMaster2B_DALC, together
 * with the GSTUtility.TransactionType the caller picks; the keys go unchanged, and the error
 * holder is shared by reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchageRegisterMaster2B_DALC.GetDataInvoiceslist, the query the facade reaches under this name.</summary>
    public static class PurchaseRegisterInvoicesAccess
    {
        public static DataSet GST2BPurchageRegisterMaster_DALC_GetDataInvoiceslist(PurchageRegisterMaster2B_DALC dalc, long Assesseeid, long PremiseId, int Fyear, int MonthId, GSTUtility.TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDataInvoiceslist(Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, ref webexception);
        }
    }
}
