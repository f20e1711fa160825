/*
 * Passes the invoice-list query for one assessee, premise and period straight to the given
 * sale-register data access.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_SaleRegisterMasterEinv_DALC.GetInvoicelist, the query the facade reaches under this name.</summary>
    public static class EinvoiceListQuery
    {
        /// <summary>
        /// The error object is shared by reference.
        /// </summary>
        public static DataSet GetInvoicelist(GST_SaleRegisterMasterEinv_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception) { return dalc.GetInvoicelist(AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
    }
}
