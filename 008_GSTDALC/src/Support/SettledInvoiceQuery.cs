/*
 * Forwards the settled-invoice read for one assessee, premise, year and month to
 * GST2PurchageRegisterMaster_DALC.GetSettledInvoices, passing the caller's exception slot straight
 * through by ref.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetSettledInvoices, the call the facade reaches under this name.</summary>
    public static class SettledInvoiceQuery
    {
        public static DataSet GSTR2GetSettledInvoices(GST2PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetSettledInvoices(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
