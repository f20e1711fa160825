/*
 * Declares the fixed value sets for classifying Tally sale and purchase transactions, choosing an
 * accounting package, a sale or purchase group and a Tally version. Each member has an explicit
 * number, so comparisons and stored values depend on those numbers and not on declaration order.
 */
namespace TBUtility.Tally
{
    #region NatureOfTransaction
    /// <summary>
    /// Values run without gaps from 1 to 30, and no member has the value 0.
    /// </summary>
    public enum Tally_SaleNatureOfTransaction
    {
        Sales_Taxable = 1,
        Sales_Exempt = 2,
        Sales_Works_contract = 3,
        Labour_Charges_Collected = 4,
        Deemed_Export = 5,
        Interstate_Sales_Against_Form_C = 6,        
        Interstate_Sales_E1 = 7,
        Interstate_Sales_E2 = 8,
        Interstate_Consignment_Transfer_Outward = 9,
        Interstate_Deemed_Export = 10,
        Exports = 11,
        Sales_High_Seas = 12,
        Interstate_Sales_Exempt = 13,
        Interstate_Sales_Taxable = 14,
        Interstate_Branch_Transfer_Outward = 15,
        // The GST return sections that Tally_Util maps.
        B2B = 16,
        B2B_SEZ_SHIPPED = 17,
        B2B_SEZ_UNSHIPPED = 18,
        B2C = 19,
        B2CS = 20,
        B2CSA = 21,
        B2C_SEZ_SHIPPED = 22,
        B2C_SEZ_UNSHIPPED = 23,
        B2C_SHIPPED = 24,
        B2C_UNSHIPPED = 25,
        CON = 26,
        CONSIGNEE_INFORMATION = 27,
        CONSIGNOR_INFORMATION = 28,
        CUSTOMER_INFORMATION = 29,
        DOC = 30
    }
    /// <summary>
    /// Shares names such as B2B and DOC with the sale enum but not their numbers: B2B is 17 here
    /// and 16 there. Casting the sale B2B's integer to this type therefore gives
    /// Interstate_Purchase_E2, so convert between the two enums by name.
    /// </summary>
    public enum Tally_PurchaseNatureOfTransaction
    {
        Purchase_Taxable = 1,
        Purchase_Works_contract = 2,
        Purchase_High_Seas = 3,
        Imports = 4,
        Interstate_Purchase_Against_Form_C = 5,
        Interstate_Purchase_Deemed_Export = 6,
        Interstate_Purchase_Taxable = 7,
        Interstate_Branch_Transfer_Inward = 8,
        Interstate_Consignment_Transfer_Inward = 9,
        Purchase_From_Unregistered_Dealer = 10,
        Purchase_From_Composition_Dealer = 11,
        Purchases_Non_Creditable = 12,
        Purchase_Tax_Free = 13,
        Purchase_Deemed_Export = 14,
        Interstate_Purchase_E1 = 15,
        Interstate_Purchase_E2 = 16,
        // The GST return sections that Tally_Util maps.
        B2B = 17,
        B2B_SEZ_SHIPPED = 18,
        CUSTOMER_INFORMATION = 19,
        B2C = 20,
        B2C_SEZ_SHIPPED = 21,
        B2C_SEZ_UNSHIPPED = 22,
        B2C_SHIPPED = 23,
        B2C_UNSHIPPED = 24,
        DOC = 25,
        EXEMP = 26,
        EXPORT_INFORMATION = 27,
        EXPWOP = 28,
        EXPWP = 29,
        EXPWP_SEZ_SHIPPED = 30,
        EXPWP_SEZ_UNSHIPPED = 31,
        HSN = 32
    }
    #endregion NatureOfTransaction

    /// <summary>
    /// Numbers are neither contiguous nor in declaration order. Oracle is 24 but listed after Sage
    /// at 27, and 12 to 14 are unused. Select is 0, so an unset field reads as Select.
    /// </summary>
    public enum AcctPackgType
    {
        Select=0,
        Excel=11,
        Tally=4,
        Busy = 5,
        TallyExcel=15,
        NAVISION = 22,
        BusinessOne = 25,
        SofGen = 26,
        Sage = 27,
        Oracle = 24,
        Other = 28,
        // The other account packages that the import settings offer.
        NONE = 29,
        VisualAccounting = 30,
        VisualCA = 31,
        IPEasyBooks = 32,
        IPTradeVISTAAcct = 33,
        ABSCloud = 34
    }

    public enum Tally_GroupUnder
    {
        Select = 0,
        Sale=1,
        Purchase=2        
    }

    /// <summary>
    /// Starts at 1, so default(TallyVersion) is 0, which matches no named member.
    /// </summary>
    public enum TallyVersion
    {        
        VersionTally45 = 1,
        VersionTally49 = 2,
        VersionTally55 = 3
    }
    
}
