/*
 * Forwards one invoice-list call to the given data-access object; the error object passes through
 * unchanged by reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetCheckInvoiceList, the call the facade reaches under this name.</summary>
    public static class CheckInvoiceListQuery
    {
        /// <summary>
        /// No month is passed; only assessee, premise and year.
        /// </summary>
        public static DataSet GetCheckInvoiceList(GST2PurchageRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetCheckInvoiceList(AssesseeId, PremiseId, Fyear, ref webexception);
        }
    }
}
