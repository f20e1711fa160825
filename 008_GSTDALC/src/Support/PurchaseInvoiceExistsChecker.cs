/*
 * Sends a duplicate-invoice check to a caller-supplied GST2PurchageRegisterMaster_DALC and returns
 * its bool result.
 */
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.IfInvoiceExist, the call the facade reaches under this name.</summary>
    public static class PurchaseInvoiceExistsChecker
    {
        /// <summary>
        /// The ids arrive here as double. ActionInvoiceVocher defaults to 0 and is always passed
        /// on, so a caller that leaves it out sends 0.
        /// </summary>
        public static bool IfPurR2InvoiceExist(GST2PurchageRegisterMaster_DALC dalc, long PartyID, long InvId, string InvoiceNo, double AssesseeId, double PremiseId, int Fyear, int InvYr, ref BrasatiaException.BrasatiaException webexception, int ActionInvoiceVocher = 0)
        {
            return dalc.IfInvoiceExist(PartyID, InvId, InvoiceNo, AssesseeId, PremiseId, Fyear, InvYr, ref webexception, ActionInvoiceVocher);
        }
    }
}
