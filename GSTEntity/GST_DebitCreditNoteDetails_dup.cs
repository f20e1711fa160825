/*
 * Holds the figures of one debit or credit note detail row as plain auto-properties with no logic,
 * so every member keeps its type default (0 for numbers, null for strings) until the data layer
 * sets it.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_DebitCreditNoteDetails_dup : EntityBaseNew
    {
        /// <summary>
        /// The tax and value members are decimal, so an amount that was never set reads 0 and
        /// cannot be told apart from a real zero amount.
        /// </summary>
        public decimal AddCess { get; set; }
        public decimal CGST { get; set; }
        public decimal Cess { get; set; }
        public decimal CessAmount { get; set; }
        public long ClientId_FK { get; set; }
        public int FinYear { get; set; }
        public long FirmId_FK { get; set; }
        public decimal GoodsValue { get; set; }
        public decimal IGST { get; set; }
        public string InvoiceNo { get; set; }
        public short MonthID { get; set; }
        public long PartyCode { get; set; }
        public string PartyGSTINNo { get; set; }
        public string PartyName { get; set; }
        public decimal SGST { get; set; }
        public decimal StateCess { get; set; }
        public long StateCode { get; set; }
        public decimal TaxableAmount { get; set; }
        public decimal TotalInvoiceAmount { get; set; }
        public string UnitGSTNo { get; set; }
        public long UserId { get; set; }
    }
}
