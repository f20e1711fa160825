/*
 * Reads one invoice through a caller-supplied GST2PurchageRegisterMaster_DALC; InvoiceId goes
 * along with the four period keys, all unchanged, and the error holder is shared by reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetInvoiceDataR2, the call the facade reaches under this name.</summary>
    public static class PurchaseInvoiceR2Query
    {
        public static DataSet GetPurchaseInvoiceDataR2(GST2PurchageRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int Monthid, long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetInvoiceDataR2(AssesseeId, PremiseId, Fyear, Monthid, InvoiceId, ref webexception);
        }
    }
}
