/*
 * Declares a row of table GST2_DbCrPurchaseDetails, whose public properties EntityBaseNew reads as
 * its columns. It has no Id property, so its id is only the value SetId stores, and saving adds
 * the row until one is given.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST2_DbCrPurchaseDetails : EntityBaseNew
    {
        public string CGStinNo { get; set; }
        /// <summary>
        /// Unset decimal, int, long and short columns read as 0, not null, so CheckProperty is true
        /// for them; only unset strings fail it.
        /// </summary>
        public decimal CessS_Amt { get; set; }
        public decimal CessS_rt { get; set; }
        public long CompanyBranchid { get; set; }
        /// <summary>
        /// Stored as a number: getPropertyDataType maps int to Int, not DateTime, both here and for
        /// OrgBillDate.
        /// </summary>
        public int DbrNoteCreditDt { get; set; }
        public string DbrNoteCreditNo { get; set; }
        public int FinYear { get; set; }
        public string GStinNo { get; set; }
        public decimal GstC_Amt { get; set; }
        public decimal GstC_rt { get; set; }
        public decimal GstI_Amt { get; set; }
        public decimal GstI_rt { get; set; }
        public decimal GstS_Amt { get; set; }
        public decimal GstS_rt { get; set; }
        public decimal ItcC_Amt { get; set; }
        public decimal ItcCess_Amt { get; set; }
        public decimal ItcI_Amt { get; set; }
        public decimal ItcS_Amt { get; set; }
        public short MONTH { get; set; }
        public string NoteType { get; set; }
        public int OrgBillDate { get; set; }
        public string OrgBillNo { get; set; }
        public long PartyId { get; set; }
        public string Reason { get; set; }
        public string State { get; set; }
        public long Supplierid { get; set; }
        public decimal Tax_rt { get; set; }
        public decimal Taxable_Val { get; set; }
    }
}
