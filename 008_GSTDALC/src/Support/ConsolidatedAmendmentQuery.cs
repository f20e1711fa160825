/*
 * Forwards the consolidated amendment invoice-list query to the given purchase-register
 * data-access object.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetInvoicelistConsAmmendment, the call the facade reaches under this name.</summary>
    public static class ConsolidatedAmendmentQuery
    {
        /// <summary>
        /// This wrapper's name differs from the target method's name; the arguments and error
        /// object pass through unchanged.
        /// </summary>
        public static DataSet GetInvoicelistCons_Amd(GST2PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetInvoicelistConsAmmendment(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
