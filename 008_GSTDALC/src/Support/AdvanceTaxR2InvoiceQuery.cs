using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_AdvanceTaxR2_DALC.GetInvoiceData, the call the facade reaches under this name.</summary>
    public static class AdvanceTaxR2InvoiceQuery
    {
        public static DataSet GetAdvanceTaxR2InvoiceData(GST_AdvanceTaxR2_DALC dalc, long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetInvoiceData(InvoiceId, ref webexception);
        }
    }
}
