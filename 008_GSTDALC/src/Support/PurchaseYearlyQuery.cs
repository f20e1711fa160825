/*
 * Runs the yearly invoice-list query on a caller-supplied GST2PurchageRegisterMaster_DALC; the
 * assessee and premise ids arrive as double, and the error holder is shared by reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetInvoiceListYearly, the call the facade reaches under this name.</summary>
    public static class PurchaseYearlyQuery
    {
        public static DataSet GetInvoiceListYearly(GST2PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetInvoiceListYearly(AssesseeId, PremiseId, Fyear, ref webexception);
        }
    }
}
