/*
 * Forwards the invoice list for transfer, for one assessee, premise, year and month, to
 * GST2PurchageRegisterMaster_DALC.GetInvoicelistForTransfer, with long ids and the exception slot
 * passed by ref.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetInvoicelistForTransfer, the call the facade reaches under this name.</summary>
    public static class TransferInvoiceListQuery
    {
        public static DataSet GetInvoicelistForTransfer(GST2PurchageRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetInvoicelistForTransfer(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
