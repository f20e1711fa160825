/*
 * Holds one purchase push row as plain auto-properties with no behaviour. Strings are null until
 * set. Decimals cover rates, cess, the exchange rate, taxable and total values and quantity, and
 * they read 0 until set. The whole-number members are int, except PartyCode, which is long. The
 * same fact is often kept twice under different names or types, such as the invoice date both as
 * text and as an int. Each copy has its own storage, so readers must use the member the filler
 * actually wrote.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_PushDataPurchase : EntityPChild
    {
        public string BranchStateid { get; set; }
        public string BranchTinNumber { get; set; }
        public string CompanyTinNumber { get; set; }
        public string DateOfInvoice { get; set; }
        public string DealerName { get; set; }
        public string DealerTinNumber { get; set; }
        public string DealerTinStateName { get; set; }
        public string DealerTinStateid { get; set; }
        public string Excep_ID { get; set; }
        public string InvoiceNumber { get; set; }
        public string InvoiceReceiveType { get; set; }
        public string InvoiceRemarks { get; set; }
        /// <summary>
        /// InvoiceValue is a string whereas TotalInvoiceValue is decimal. They are not linked, and
        /// InvoiceValue must be parsed before any arithmetic.
        /// </summary>
        public string InvoiceValue { get; set; }
        public string Reason { get; set; }
        public string Town { get; set; }
        public string TownStateid { get; set; }
        public string TradeFrom { get; set; }
        public string TradeTo { get; set; }
        public string Trader { get; set; }
        public string ActionType { get; set; }
        public decimal CGST_Rate { get; set; }
        /// <summary>
        /// Central_IGST, IGST and State_UTGST are int, and so are Total_CentralGST_ITC,
        /// Total_IGST_ITC, Total_StateGST_ITC and Total_ITC. A fractional tax value must be
        /// converted before it is assigned to them and loses its fractional part. Total_Cess_ITC is
        /// the only ITC total that is decimal.
        /// </summary>
        public int Central_IGST { get; set; }
        public decimal Cess { get; set; }
        public decimal Cess_Rate { get; set; }
        public string CurrencyCode { get; set; }
        public string DocType { get; set; }
        public string Entry_DocNumber { get; set; }
        public string Entry_DocType { get; set; }
        public decimal ExchangeRate { get; set; }
        public int IGST { get; set; }
        public decimal IGST_Rate { get; set; }
        /// <summary>
        /// InvoiceDate is an int, while DateOfInvoice holds a date as a string. The two are
        /// independent, so a row can carry one and leave the other at 0 or null.
        /// </summary>
        public int InvoiceDate { get; set; }
        public string OwnGSTIN { get; set; }
        public long PartyCode { get; set; }
        /// <summary>
        /// PartyGSTIN, Party_GSTIN and SupplierGSTIN are three separate strings. OwnGSTIN,
        /// CompanyTinNumber and BranchTinNumber likewise do not share storage.
        /// </summary>
        public string PartyGSTIN { get; set; }
        public string PartyName { get; set; }
        public string Party_GSTIN { get; set; }
        public string Party_TaxPayerType { get; set; }
        public string PlaceOfSupply { get; set; }
        public string Remarks { get; set; }
        public decimal SGST_Rate { get; set; }
        public string SerialNo { get; set; }
        public int StateType { get; set; }
        public int State_UTGST { get; set; }
        public string Status { get; set; }
        public string SupplierGSTIN { get; set; }
        public string SupplyType { get; set; }
        public decimal TaxableValue { get; set; }
        public decimal TotalInvoiceValue { get; set; }
        public int Total_CentralGST_ITC { get; set; }
        public decimal Total_Cess_ITC { get; set; }
        public int Total_IGST_ITC { get; set; }
        /// <summary>
        /// Total_ITC is stored, not summed from the other Total_ ITC members, so it holds whatever
        /// was last assigned.
        /// </summary>
        public int Total_ITC { get; set; }
        public int Total_StateGST_ITC { get; set; }
        public string VoucherNo { get; set; }
        public string CatatalogueNumber { get; set; }
        public string DistributorId { get; set; }
        public string NumberOfDays { get; set; }
        public string HSNCode { get; set; }
        public string GoodsOrService { get; set; }
        public string UQC { get; set; }
        public string ItemCode { get; set; }
        public string ItemName { get; set; }
        public string Description { get; set; }
        public decimal Quantity { get; set; }
        public string ITCEligibility { get; set; }
        public string VendorCode { get; set; }
        public string PANNo { get; set; }
        public string IECNo { get; set; }
        public string StateCode { get; set; }
        public string PinCode { get; set; }
        public string PartyType { get; set; }
    }
}
