/*
 * Holds one sale register report row as plain auto-properties with no logic. Ids, codes, counts,
 * year, month and the invoice date are integer types. The two invoice values are decimal, and the
 * rest are strings that stay null until set.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_SaleRegisterMaster_Rep : EntityBaseNew
    {
        public long CompanyId { get; set; }
        public int DocType { get; set; }
        public int FinancialYear { get; set; }
        public long Financial_Period { get; set; }
        public string GST_Registration_Number { get; set; }
        public string InvoiceType { get; set; }
        /// <summary>
        /// InvoiceValue and Total_Invoice_Value are separate decimals, and neither is derived from
        /// the other.
        /// </summary>
        public decimal InvoiceValue { get; set; }
        /// <summary>
        /// Invoice_Date is an int, so date text must be converted before it is stored here, and an
        /// unset row reads 0.
        /// </summary>
        public int Invoice_Date { get; set; }
        public string Invoice_Number { get; set; }
        public int MonthId { get; set; }
        /// <summary>
        /// NoOfInvoices is a short, so it holds at most 32767. A larger count needs an explicit
        /// cast, which wraps in an unchecked context and throws OverflowException under checked
        /// arithmetic or Convert.ToInt16.
        /// </summary>
        public short NoOfInvoices { get; set; }
        public string OriginalTransactionType { get; set; }
        public string PartyCategory { get; set; }
        public string PartyDocumentSeries { get; set; }
        public long PartyEmailId { get; set; }
        public long PartyId { get; set; }
        public string PartyPending { get; set; }
        public long PartyPhoneId { get; set; }
        public string PartySeries { get; set; }
        public string PartyStateCode { get; set; }
        public string Party_Name { get; set; }
        public string Place_Of_Supply { get; set; }
        public string PortCode { get; set; }
        public string Reserved { get; set; }
        public string Reverse_Charge { get; set; }
        /// <summary>
        /// StateCode is a long while PartyStateCode and Place_Of_Supply are strings. A code such as
        /// "07" loses its leading zero if it is stored here, because it becomes 7.
        /// </summary>
        public long StateCode { get; set; }
        public decimal Total_Invoice_Value { get; set; }
        public int TransactionType { get; set; }
        public long UploadGroupId { get; set; }
        public int VoucherRowId { get; set; }
        public string eCommerceGSTIN { get; set; }
    }
}
