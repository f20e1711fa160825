/*
 * Passes one composition-dealer invoice-list query through to the given purchase-register
 * data-access object.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetInvoiceListForCompositionDealer, the query the facade reaches under this name.</summary>
    public static class CompositionInvoiceListAccess
    {
        /// <summary>
        /// Every argument, the error object included, reaches the query untouched; a null dalc
        /// fails with NullReferenceException.
        /// </summary>
        public static DataSet GSTR4AGetInvoiceListForCompositionDealer(GST2PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetInvoiceListForCompositionDealer(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
