/*
 * Numbers the kinds of transaction a register row can hold, starting at 1 so no member has the
 * value 0.
 */
namespace GSTUtility
{
    /// <summary>The kind of transaction a register row holds.</summary>
    public enum TransactionType
    {
        Sales = 1,
        /// <summary>
        /// Each later member counts up by one from Sales, so Purchase is 2 and proforma is 24.
        /// </summary>
        Purchase,
        Purchase_Local,
        Purchase_Import,
        PurchageRegister,
        PurchageRegister_Recon,
        JobWorkIn,
        ISD,
        ISDINV,
        B2B,
        B2BDetails,
        B2BAmendedDetails,
        CDN,
        CRN,
        DebitNote,
        INV,
        IMPG,
        IMIS,
        HSNSummary,
        BookOfAccounts,
        ModifiedBill,
        ModifiedandCancelBill,
        Reconbilling,
        proforma
    }
}
