/*
 * Holds the same fields as GST_AdvanceTaxMasterR2, one for one and with the same types, plus a
 * SourceId of type long.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_AdvanceTaxMasterR2_Rep : EntityBaseNew
    {
        public int BillDate { get; set; }
        public long CompanyId { get; set; }
        public string DocumentPrefix { get; set; }
        public string DocumentSeries { get; set; }
        public long EmailId { get; set; }
        public long EndPeriod { get; set; }
        /// <summary>
        /// EntryType is a short, and SupplyType and Pending are strings, so their allowed values
        /// are fixed by the callers rather than here.
        /// </summary>
        public short EntryType { get; set; }
        public int FinYear { get; set; }
        public decimal InvoiceAmount { get; set; }
        public string ItemCategory { get; set; }
        public string LedgerCode { get; set; }
        public string LedgerName { get; set; }
        public int MasterId { get; set; }
        public string PartyGstin { get; set; }
        public long PartyId { get; set; }
        public string PartyName { get; set; }
        public string Pending { get; set; }
        public string Period { get; set; }
        public long PhoneNo { get; set; }
        public string PlaceOfSupply { get; set; }
        /// <summary>
        /// SourceId is the only member with no counterpart in GST_AdvanceTaxMasterR2, and it
        /// defaults to 0, which the type cannot tell apart from a stored zero.
        /// </summary>
        public long SourceId { get; set; }
        public string StateCode { get; set; }
        public string SupplyType { get; set; }
        public string VoucherCode { get; set; }
    }
}
