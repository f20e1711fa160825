/*
 * Holds one advance-tax master record as settable properties on an EntityBaseNew subclass,
 * identified here by _Id and carrying a DeleteRow flag.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_AdvanceTaxImpMaster : EntityBaseNew
    {
        /// <summary>
        /// DeleteRow is a plain int with no behaviour attached, so its meaning is set by the code
        /// that reads it.
        /// </summary>
        public int DeleteRow { get; set; }
        public long _Id { get; set; }
        public int BillDate { get; set; }
        public string BillNo { get; set; }
        public string BranchGSTinNo { get; set; }
        public string CGSTinNo { get; set; }
        public string CMPAN { get; set; }
        public long ClientCode { get; set; }
        public long ClientSupCode { get; set; }
        public string CompanyPAN { get; set; }
        public int ConfigMasterId { get; set; }
        public string DocumentSeries { get; set; }
        public long EmailId { get; set; }
        public int ErrorStatus { get; set; }
        public string GSTinNo { get; set; }
        /// <summary>
        /// GstIGSTPer and TaxablValue are strings, so any arithmetic on them needs parsing first.
        /// </summary>
        public string GstIGSTPer { get; set; }
        public string ItemCategory { get; set; }
        public short MonthId { get; set; }
        public string PartyGroup { get; set; }
        public long PhoneNo { get; set; }
        public long RefId { get; set; }
        public string SeriesName { get; set; }
        public string Status { get; set; }
        public string TaxablValue { get; set; }
        public int Yearname { get; set; }
    }
}
