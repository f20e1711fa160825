/*
 * Holds one purchase-register master record as settable properties on an EntityBaseNew subclass.
 * It has the fields of GST_2PurchaseRegisterMaster_Rep except SaveHandler, and it adds
 * ExchangeRate, Status, TaxPayerTypeId and the three value totals. Strings start as null and
 * numbers as 0 until set.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_2purchaseregistermaster : EntityBaseNew
    {
        public string ActionType { get; set; }
        public long CompanyId { get; set; }
        public string CurrencyCode { get; set; }
        public string DocNumber { get; set; }
        public string DocType { get; set; }
        public string DocumentSeries { get; set; }
        public long EmailId { get; set; }
        public int EntryFlag { get; set; }
        public string ErrorCode { get; set; }
        public string ErrorDescription { get; set; }
        /// <summary>
        /// ExchangeRate is not applied to any amount here, and InvoiceValue, TaxableValue and
        /// TaxAmount hold whatever the caller stores.
        /// </summary>
        public decimal ExchangeRate { get; set; }
        public string FilingStatus { get; set; }
        public int FinancialYear { get; set; }
        public int InvoiceDate { get; set; }
        public int MonthId { get; set; }
        public string PartyGSTIN { get; set; }
        public long PartyId { get; set; }
        public string PartyName { get; set; }
        /// <summary>
        /// Party_GSTIN is a separate property from PartyGSTIN, and nothing copies one into the
        /// other.
        /// </summary>
        public string Party_GSTIN { get; set; }
        public long PeriodTo { get; set; }
        public long PhoneNo { get; set; }
        public string PlaceOfSupply { get; set; }
        public string Remarks { get; set; }
        public string SeriesCode { get; set; }
        public string StateCode { get; set; }
        public int StateType { get; set; }
        public string Status { get; set; }
        public string SupplierGSTIN { get; set; }
        public int TaxPayerTypeId { get; set; }
        /// <summary>
        /// TotalTaxAmount and TaxAmount are independent fields, and neither is summed from the
        /// other.
        /// </summary>
        public decimal TotalTaxAmount { get; set; }
        public decimal InvoiceValue { get; set; }
        public decimal TaxableValue { get; set; }
        public decimal TaxAmount { get; set; }
        public int MasterId { get; set; }
    }
}
