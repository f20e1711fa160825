/*
 * Carries one row of an advance adjustment push on the purchase side, derived from EntityPChild.
 * Amounts, dates and GSTIN values are all kept as strings. It shares its status, paging, table and
 * validation members with GST_PushAdvanceAdjustmentMaster, while its data members carry different
 * names.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_PushAdvanceAdjustmentPurchaseMaster : EntityPChild
    {
        public string Adv_CUSTVENDGSTN_Supplierid_adv { get; set; }
        public string Adv_Gstr1returnperiod_advpur { get; set; }
        public string Adv_ID_pur_adv { get; set; }
        public string Adv_Interstate_reg_Compoptionflag_adv { get; set; }
        /// <summary>
        /// The document value, tax adjustment and cess members are strings, so an empty or null
        /// value is not the same as 0. A reader must parse them and deal with text that is not a
        /// number.
        /// </summary>
        public string Adv_InvAmt_Docvalue_adv { get; set; }
        public string Adv_Invnumber_Docno_adv { get; set; }
        public string Adv_Probable_tax_pay_adj_adv { get; set; }
        public string CNDN_DOCDATE_adv { get; set; }
        public string CessAmtAdvAmt_advpur { get; set; }
        public string Company_Status { get; set; }
        public string ErrDesc_Advpur { get; set; }
        public string InvDocDate_adv { get; set; }
        public string Invdocdateperiod_adv { get; set; }
        public string NumberOfRecordFailed { get; set; }
        public string StartIndex { get; set; }
        public string Adv_Com_Payguid_pur { get; set; }
        public string Adv_GSTIN_Payguid_pur { get; set; }
        public string C52 { get; set; }
        public string Description { get; set; }
        /// <summary>
        /// The two paging members are the only int members and read 0 when unset. StartIndex and
        /// NumberOfRecordFailed are strings, although they sit beside them.
        /// </summary>
        public int InowDisplayPage { get; set; }
        public int InowDisplayRows { get; set; }
        public string Stan_Tan_Compoptiontype { get; set; }
        public string TableName { get; set; }
        public string VALIDATIONTYPE { get; set; }
    }
}
