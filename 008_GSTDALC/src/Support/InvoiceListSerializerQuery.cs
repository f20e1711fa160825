/*
 * Fetches a month's invoice list for comparison from a GST2PurchageRegisterMaster_DALC.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetInvoiceListForComp, the call the facade reaches under this name.</summary>
    public static class InvoiceListSerializerQuery
    {
        public static DataSet GSTR2AGetInvoiceListForComp(GST2PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // The facade name carries a GSTR2A prefix, but the call is the DALC's
            // GetInvoiceListForComp with identical arguments.
            return dalc.GetInvoiceListForComp(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
