/*
 * Fetches 2B invoice items awaiting approval from a PurchageRegisterMaster2B_DALC, converting the
 * caller's WebtelException reference to a BrasatiaException.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchageRegisterMaster2B_DALC.Get2BInvoicelistForApprovalItems, the query the facade reaches under this name.</summary>
    public static class Invoice2AItemQuery
    {
        /// <summary>
        /// The ref exception sits between IsISD and the two Carry2A flags, matching the DALC's own
        /// parameter order.
        /// </summary>
        public static DataSet Get2BInvoicelistForApprovalItems(PurchageRegisterMaster2B_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, ref WebtelException.WebtelException webexception, int Carry2AData, int Carry2ADate)
        {
            // A BrasatiaException passed in is shared; null or another type gets a new instance.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.Get2BInvoicelistForApprovalItems(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref error, Carry2AData, Carry2ADate);
            // The caller's reference is replaced with the DALC's exception even when none was
            // passed in.
            webexception = error;
            return result;
        }
    }
}
