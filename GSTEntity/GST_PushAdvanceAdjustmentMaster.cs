/*
 * Carries one row of an advance adjustment push, derived from EntityPChild. Almost every member is
 * a string, amounts and dates included, and only the two display paging members are int. Nothing
 * here parses or checks the strings, so that work falls to whoever reads them.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_PushAdvanceAdjustmentMaster : EntityPChild
    {
        public string Adv_Date_adv { get; set; }
        public string Adv_Id_adv { get; set; }
        /// <summary>
        /// Values such as the invoice value and cess amount are strings. A missing value is null,
        /// not 0, and arithmetic needs a parse first.
        /// </summary>
        public string Adv_InvValue_Refdocuvalue_adv { get; set; }
        public string Adv_Invnumber_docno_adv { get; set; }
        public string Adv_Probablereceiptadjusted_adv { get; set; }
        public string Adv_Reareceiptadjusted_adv { get; set; }
        public string Adv_TDSDate_adv { get; set; }
        public string CessAmtAdvAmt_adv { get; set; }
        public string Company_Status { get; set; }
        public string ErrDesc_adv { get; set; }
        public string NumberOfRecordFailed { get; set; }
        public string StartIndex { get; set; }
        public string Adv_Com_Returncomp { get; set; }
        public string Adv_GSTIN_Returncomp { get; set; }
        public string C60 { get; set; }
        public string Description { get; set; }
        /// <summary>
        /// InowDisplayPage and InowDisplayRows are the only int members. Along with StartIndex,
        /// NumberOfRecordFailed, TableName and VALIDATIONTYPE, they also appear on
        /// GST_PushAdvanceAdjustmentPurchaseMaster.
        /// </summary>
        public int InowDisplayPage { get; set; }
        public int InowDisplayRows { get; set; }
        public string Stan_Tan_Compoptiontype { get; set; }
        public string TableName { get; set; }
        public string VALIDATIONTYPE { get; set; }
    }
}
