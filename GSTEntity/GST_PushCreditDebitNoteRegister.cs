using System;

namespace GSTEntity
{
    // GENERATED-ENTITY: columns are the members the parts read and set.
    [Serializable]
    public class GST_PushCreditDebitNoteRegister : EntityPChild
    {
        public int AddCessAmount { get; set; }
        public string BILLED_BY_GSTIN_NUMBER { get; set; }
        public string BILLED_BY_STATE_CODE { get; set; }
        public string BILLED_TO_GSTIN_NUMBER { get; set; }
        public string BILLED_TO_STATE_CODE { get; set; }
        public string BILLING_PARTY_CITY { get; set; }
        public string BILLING_PARTY_CODE { get; set; }
        public string BILLING_PARTY_GSTIN { get; set; }
        public string BILLING_PARTY_STATE_CODE { get; set; }
        public string BillGoodsValue { get; set; }
        public string CESSAmount { get; set; }
        public int CGSTAmount { get; set; }
        public string CLOSING_PERIOD { get; set; }
        public string DESCRIPTION { get; set; }
        public string FILE_NO { get; set; }
        public int IGSTAmount { get; set; }
        public string INVOICE_AMOUNT { get; set; }
        public string INVOICE_DATE { get; set; }
        public string INVOICE_LAND_AMOUNT { get; set; }
        public string INVOICE_MONTH { get; set; }
        public string INVOICE_NO { get; set; }
        public string INVOICE_NUMBER { get; set; }
        public string INVOICE_TYPE { get; set; }
        public string INVOICE_YEAR { get; set; }
        public string IN_OUT_WARD { get; set; }
        public string ITEM_NO { get; set; }
        public long PartyCode { get; set; }
        public string PartyName { get; set; }
        public string RECEIPT_AMOUNT { get; set; }
        public string RECEIPT_DATE { get; set; }
        public string RECEIPT_LAND_AMOUNT { get; set; }
        public string RECEIPT_MONTH { get; set; }
        public string RECEIPT_NUMBER { get; set; }
        public string RECEIPT_PARTY_CITY { get; set; }
        public string RECEIPT_PARTY_GSTIN { get; set; }
        public string RECEIPT_PARTY_NAME { get; set; }
        public string RECEIPT_PARTY_STATE_CODE { get; set; }
        public string RECEIPT_YEAR { get; set; }
        public int SGSTAmount { get; set; }
        public string SUGGESTION { get; set; }
        public int StateCessAmount { get; set; }
        public string SysInvoiceNo { get; set; }
        public string TIN_NUMBER { get; set; }
        public string TYPE_OF_ERROR { get; set; }
        public decimal TaxableAmount { get; set; }
        public string TotalInvAmount { get; set; }
        public string TraderGSTIN { get; set; }
        public string TransportName { get; set; }
        public string UnitCode { get; set; }
        public string UnitGSTNo { get; set; }
        public string UnitStateCode { get; set; }
        public string VALIDATION { get; set; }
        public string VOCH_DATE { get; set; }
        public string VOCH_MONTH { get; set; }
        public string VOCH_YEAR { get; set; }
        public string VOUCHER_AMOUNT { get; set; }
        public string VOUCHER_LAND_AMOUNT { get; set; }
        public string VOUCHER_NUMBER { get; set; }
        public string VOUCHER_RECEIPT_NO { get; set; }
        public decimal cessAmount { get; set; }
        public string cessRate { get; set; }
        public decimal cgstAmount { get; set; }
        public string cgstRate { get; set; }
        public string createdBy { get; set; }
        public string cstNo { get; set; }
        public string debitcreditnodate { get; set; }
        public string docType { get; set; }
        public string ecomGstin { get; set; }
        public string fkSPSyste { get; set; }
        public string gstin { get; set; }
        public decimal igstAmount { get; set; }
        public string igstRate { get; set; }
        public string invDate { get; set; }
        public string invType { get; set; }
        public string legalRefNo { get; set; }
        public string noteType { get; set; }
        public string placeOfSupply { get; set; }
        public string provisionalAssessment { get; set; }
        public string refDocDate { get; set; }
        public string refDocNo { get; set; }
        public string remark { get; set; }
        public string reverseCharge { get; set; }
        public decimal sgstAmount { get; set; }
        public string sgstRate { get; set; }
        public string spReason { get; set; }
        public decimal taxableValue { get; set; }
        public string tinNo { get; set; }
    }
}
