/*
 * Forwards the month's invoice list request to a caller-supplied GST2PurchageRegisterMaster_DALC,
 * with the ids as doubles. It returns that DALC's DataSet, with errors left in the caller's
 * BrasatiaException.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetInvoiceList, the call the facade reaches under this name.</summary>
    public static class Gstr2AInvoiceListQuery
    {
        public static DataSet GSTR2AGetInvoiceList(GST2PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetInvoiceList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
