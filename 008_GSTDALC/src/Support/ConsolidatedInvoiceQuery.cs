/*
 * Passes the consolidated invoice-list query straight to the given purchase-register data-access
 * object.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetInvoicelistCons, the call the facade reaches under this name.</summary>
    public static class ConsolidatedInvoiceQuery
    {
        /// <summary>
        /// The name matches the target; every argument and the error object reach it unchanged.
        /// </summary>
        public static DataSet GetInvoicelistCons(GST2PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetInvoicelistCons(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
