/*
 * Carries one credit/debit note register row as plain auto-properties with no behaviour, read and
 * set directly by the layers that load and push it. Monetary amounts and rates are decimal and
 * read 0 by default, and PartyCode is a long that also reads 0 by default. Every other member is a
 * string, left null until set, and this includes every date, month, year and period field. Many
 * values exist under more than one name, often differing only in letter case. C# treats these as
 * separate properties with their own storage, so a value must be written to the exact member that
 * is later read.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_PushCreditDebitNoteRegister : EntityPChild
    {
        public decimal AddCessAmount { get; set; }
        public string BILLED_BY_GSTIN_NUMBER { get; set; }
        public string BILLED_BY_STATE_CODE { get; set; }
        public string BILLED_TO_GSTIN_NUMBER { get; set; }
        public string BILLED_TO_STATE_CODE { get; set; }
        public string BILLING_PARTY_CITY { get; set; }
        public string BILLING_PARTY_CODE { get; set; }
        public string BILLING_PARTY_GSTIN { get; set; }
        public string BILLING_PARTY_STATE_CODE { get; set; }
        public decimal BillGoodsValue { get; set; }
        /// <summary>
        /// CESSAmount here and cessAmount lower down differ only in case and are independent
        /// decimals. The same is true of CGSTAmount/cgstAmount, IGSTAmount/igstAmount and
        /// SGSTAmount/sgstAmount.
        /// </summary>
        public decimal CESSAmount { get; set; }
        public decimal CGSTAmount { get; set; }
        public string CLOSING_PERIOD { get; set; }
        public string DESCRIPTION { get; set; }
        public string FILE_NO { get; set; }
        public decimal IGSTAmount { get; set; }
        /// <summary>
        /// INVOICE_AMOUNT and INVOICE_LAND_AMOUNT, like the matching RECEIPT_ and VOUCHER_ pairs,
        /// are separate decimals, and nothing here derives one from the other.
        /// </summary>
        public decimal INVOICE_AMOUNT { get; set; }
        public string INVOICE_DATE { get; set; }
        public decimal INVOICE_LAND_AMOUNT { get; set; }
        public string INVOICE_MONTH { get; set; }
        /// <summary>
        /// INVOICE_NO and INVOICE_NUMBER are two distinct strings, as are SysInvoiceNo and
        /// refDocNo, and none is filled from another.
        /// </summary>
        public string INVOICE_NO { get; set; }
        public string INVOICE_NUMBER { get; set; }
        public string INVOICE_TYPE { get; set; }
        public string INVOICE_YEAR { get; set; }
        public string IN_OUT_WARD { get; set; }
        public string ITEM_NO { get; set; }
        /// <summary>
        /// PartyCode is numeric, so a party code held as text must be converted before assignment;
        /// an unset row reads 0.
        /// </summary>
        public long PartyCode { get; set; }
        public string PartyName { get; set; }
        public decimal RECEIPT_AMOUNT { get; set; }
        public string RECEIPT_DATE { get; set; }
        public decimal RECEIPT_LAND_AMOUNT { get; set; }
        public string RECEIPT_MONTH { get; set; }
        public string RECEIPT_NUMBER { get; set; }
        public string RECEIPT_PARTY_CITY { get; set; }
        public string RECEIPT_PARTY_GSTIN { get; set; }
        public string RECEIPT_PARTY_NAME { get; set; }
        public string RECEIPT_PARTY_STATE_CODE { get; set; }
        public string RECEIPT_YEAR { get; set; }
        public decimal SGSTAmount { get; set; }
        public string SUGGESTION { get; set; }
        public decimal StateCessAmount { get; set; }
        public string SysInvoiceNo { get; set; }
        public string TIN_NUMBER { get; set; }
        public string TYPE_OF_ERROR { get; set; }
        /// <summary>
        /// TaxableAmount and taxableValue are separate decimals. TotalInvAmount is stored, not
        /// computed from the taxable value and the tax amounts, so it can disagree with their sum
        /// unless whoever fills the row keeps them in step.
        /// </summary>
        public decimal TaxableAmount { get; set; }
        public decimal TotalInvAmount { get; set; }
        public string TraderGSTIN { get; set; }
        public string TransportName { get; set; }
        public string UnitCode { get; set; }
        public string UnitGSTNo { get; set; }
        public string UnitStateCode { get; set; }
        public string VALIDATION { get; set; }
        public string VOCH_DATE { get; set; }
        public string VOCH_MONTH { get; set; }
        public string VOCH_YEAR { get; set; }
        public decimal VOUCHER_AMOUNT { get; set; }
        public decimal VOUCHER_LAND_AMOUNT { get; set; }
        public string VOUCHER_NUMBER { get; set; }
        public string VOUCHER_RECEIPT_NO { get; set; }
        public decimal cessAmount { get; set; }
        public decimal cessRate { get; set; }
        public decimal cgstAmount { get; set; }
        public decimal cgstRate { get; set; }
        public string createdBy { get; set; }
        public string cstNo { get; set; }
        public string debitcreditnodate { get; set; }
        public string docType { get; set; }
        public string ecomGstin { get; set; }
        public string fkSPSyste { get; set; }
        public string gstin { get; set; }
        public decimal igstAmount { get; set; }
        public decimal igstRate { get; set; }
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
        public decimal sgstRate { get; set; }
        public string spReason { get; set; }
        public decimal taxableValue { get; set; }
        public string tinNo { get; set; }
        public string NARRATION { get; set; }
        /// <summary>
        /// FROMDATE and TODATE are plain strings with no check between them, so neither their
        /// format nor their order is enforced on assignment.
        /// </summary>
        public string FROMDATE { get; set; }
        public string TODATE { get; set; }
        public string PUSHCODE { get; set; }
    }
}
