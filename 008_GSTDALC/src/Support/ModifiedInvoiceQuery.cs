using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetDataModifiedInvoice, the call the facade reaches under this name.</summary>
    public static class ModifiedInvoiceQuery
    {
        public static DataSet GetDataModifiedInvoice(GST2PurchageRegisterMaster_DALC dalc, long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDataModifiedInvoice(InvoiceId, ref webexception);
        }
    }
}
