/*
 * Runs the monthly invoice-list query on a caller-supplied GST_2PurchaseRegister_Rep_DALC, passing
 * the period keys unchanged and sharing the error holder with the caller by reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_2PurchaseRegister_Rep_DALC.GetInvoicelist, the call the facade reaches under this name.</summary>
    public static class PurchaseInvoiceQuery
    {
        public static DataSet GetInvoicelist(GST_2PurchaseRegister_Rep_DALC dalc, long AsseseeId, long Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetInvoicelist(AsseseeId, Premiseid, Fyear, Monthid, ref webexception);
        }
    }
}
