/*
 * Passes the settled-invoices query for composition dealers to the given purchase-register
 * data-access object.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetSettledInvoices_CompositionDealer, the query the facade reaches under this name.</summary>
    public static class CompositionSettledInvoicesAccess
    {
        /// <summary>
        /// Assessee and premise are doubles and year and month are ints; all are forwarded
        /// unchanged with the error object.
        /// </summary>
        public static DataSet GSTR4GetSettledInvoices_CompositionDealer(GST2PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetSettledInvoices_CompositionDealer(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
