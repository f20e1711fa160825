/*
 * Sends a single-invoice delete to a caller-supplied GST2PurchageRegisterMaster_DALC and returns
 * its bool result as is, with the error holder passed by reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.DeletePurchageRegisterR2ById, the call the facade reaches under this name.</summary>
    public static class PurchaseDeleterById
    {
        public static bool DeletePurchageRegisterR2ById(GST2PurchageRegisterMaster_DALC dalc, long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.DeletePurchageRegisterR2ById(InvoiceId, ref webexception);
        }
    }
}
