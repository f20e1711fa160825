/*
 * Declares a row of table GST2_DbCrPurchaseRegister_dup, with the columns of
 * GST2_DbCrPurchaseRegister except BillSeriesId, Narration and PortCode. It has no Id property, so
 * ScriptType gives Update only after SetId stores a nonzero id, and otherwise Add, unless
 * EntityScriptType is set.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST2_DbCrPurchaseRegister_dup : EntityBaseNew
    {
        /// <summary>
        /// Unset strings stay null, so CheckProperty reports them absent, while numeric columns
        /// read 0 and always pass it.
        /// </summary>
        public string AccountName { get; set; }
        public long AltPhoneNo { get; set; }
        public string Category { get; set; }
        public long ClientId_FK { get; set; }
        public string DocType { get; set; }
        public string DocumentSeries { get; set; }
        public short EntryType { get; set; }
        public int FinYear { get; set; }
        public long FinalInvDate { get; set; }
        public long FirmId_FK { get; set; }
        public string ITCFlag { get; set; }
        public long InvDate { get; set; }
        public string InvoiceNo { get; set; }
        public int MasterId { get; set; }
        public short MonthID { get; set; }
        public string OrgInvDate { get; set; }
        public long OrgInvNo { get; set; }
        public long PartyCode { get; set; }
        public string PartyStateCode { get; set; }
        public long PhoneNo { get; set; }
        public string PlaceOfSupply { get; set; }
        public string ReasonCode { get; set; }
        public string Remarks { get; set; }
        public string ReverseCharge { get; set; }
        public string SeqNo { get; set; }
        public string SeriesPrefix { get; set; }
        public string TchName { get; set; }
        /// <summary>
        /// Being a long, this column maps to BigInt.
        /// </summary>
        public long UserId { get; set; }
    }
}
