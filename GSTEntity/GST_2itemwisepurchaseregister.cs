/*
 * Holds one item line of a purchase register, keyed by HSN code and item, with tax rates, tax
 * amounts and input-credit amounts stored as separate decimals. Nothing here derives one value
 * from another, so whoever fills the rates and amounts must keep them consistent.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_2itemwisepurchaseregister : EntityBaseNew
    {
        public string HSNCode { get; set; }
        public decimal InvoiceValue { get; set; }
        /// <summary>
        /// Every decimal defaults to 0 when unset, so an unfilled amount reads the same as a true
        /// zero.
        /// </summary>
        public decimal Taxableamt { get; set; }
        public decimal IGSTRate { get; set; }
        public decimal IGSTAmount { get; set; }
        public decimal CGSTRate { get; set; }
        public decimal CGSTAmount { get; set; }
        public decimal SGSTRate { get; set; }
        public decimal SGSTAmount { get; set; }
        public decimal CESSRate { get; set; }
        public decimal CessAmount { get; set; }
        public long CompanyId { get; set; }
        public long FinancialPeriod { get; set; }
        public int MonthId { get; set; }
        public int FinancialYear { get; set; }
        public int SupplyType { get; set; }
        public string GoodsorService { get; set; }
        public string UQC { get; set; }
        public string ItemCode { get; set; }
        public int NoOfInvoices { get; set; }
        public decimal Quantity { get; set; }
        public string Description { get; set; }
        public string ItemName { get; set; }
        public string ITCEligibility { get; set; }
        /// <summary>
        /// The ITC amounts are stored apart from the tax amounts above and are not computed from
        /// them.
        /// </summary>
        public decimal ITC_IGST { get; set; }
        public decimal ITC_CGST { get; set; }
        public decimal ITC_SGST { get; set; }
        public decimal ITC_Cess { get; set; }
        public decimal GstRate { get; set; }
    }
}
