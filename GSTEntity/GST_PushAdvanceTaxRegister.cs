/*
 * Carries one register row of advance tax data, derived from EntityPChild. It mixes decimal
 * amounts with string values and holds several near-duplicate pairs that differ only in case or
 * spelling, such as CGST_Amount and cgst_amt, or Place_Of_Supply and place_of_supply. C# names are
 * case-sensitive, so each pair is two separate properties, and setting one leaves the other at its
 * default.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_PushAdvanceTaxRegister : EntityPChild
    {
        /// <summary>
        /// AdjAdv is a decimal, while GrossAdvRecd and FiscalAadj are strings, so the received and
        /// adjusted figures cannot be combined without first parsing the strings.
        /// </summary>
        public decimal AdjAdv { get; set; }
        public string Branch_GSTIN_Number { get; set; }
        /// <summary>
        /// The upper-case tax amount members and the lower-case ones further down (cgst_amt,
        /// sgst_amt, igst_amt, cess_amt) are independent decimals. An unset one reads 0, which
        /// looks the same as a real zero amount.
        /// </summary>
        public decimal CGST_Amount { get; set; }
        public decimal Cess_Amount { get; set; }
        public string Client_GSTIN_Number { get; set; }
        public string Company_GSTIN_Number { get; set; }
        public string Company_PAN_Number { get; set; }
        public string Company_State { get; set; }
        public string FiscalAadj { get; set; }
        public string GrossAdvRecd { get; set; }
        public decimal IGST_Amount { get; set; }
        public decimal Inter_State_SuppliestoRegPerson { get; set; }
        public string Invoice_Date { get; set; }
        public string Invoice_Number { get; set; }
        public decimal NilAmt { get; set; }
        public decimal Non_TaxableAmt { get; set; }
        public string Party_GSTIN_Number { get; set; }
        public string Party_Group { get; set; }
        public string Place_Of_Supply { get; set; }
        /// <summary>
        /// RateOfTax is a string, while cgst_rate, sgst_rate, igst_rate and cess_rate are decimals.
        /// A rate may therefore sit in either form, and nothing here keeps the two in step.
        /// </summary>
        public string RateOfTax { get; set; }
        public decimal SGST_Amount { get; set; }
        public string Tax_RefundType { get; set; }
        /// <summary>
        /// Err_Msg, errCode, rknError and ProcessFlag are plain strings. This class never sets or
        /// reads them itself.
        /// </summary>
        public string Err_Msg { get; set; }
        public string ProcessFlag { get; set; }
        public string autobillto { get; set; }
        public string autodispatchfr { get; set; }
        public string branch { get; set; }
        public decimal cess_amt { get; set; }
        public decimal cess_rate { get; set; }
        public decimal cgst_amt { get; set; }
        public decimal cgst_rate { get; set; }
        public string compname { get; set; }
        public string date { get; set; }
        public string doctype { get; set; }
        public string erp_gstin { get; set; }
        public string errCode { get; set; }
        public string exportccountry { get; set; }
        public string expref { get; set; }
        public decimal igst_amt { get; set; }
        public decimal igst_rate { get; set; }
        public string invdt { get; set; }
        public string invno { get; set; }
        public string invsrname { get; set; }
        /// <summary>
        /// invval is a string, unlike taxable_value and the amount members, so an invoice value
        /// needs parsing before it can be compared with them.
        /// </summary>
        public string invval { get; set; }
        public string ipaddress { get; set; }
        public string irn_num { get; set; }
        public string irndt { get; set; }
        public string irnno { get; set; }
        public string irnstat { get; set; }
        public string isd { get; set; }
        public string place_of_supply { get; set; }
        public string rid { get; set; }
        public string risp18 { get; set; }
        public string rknError { get; set; }
        public string rknrefno { get; set; }
        public decimal sgst_amt { get; set; }
        public decimal sgst_rate { get; set; }
        public string srcGSTIN { get; set; }
        public string supply_category { get; set; }
        public decimal taxable_value { get; set; }
        public string transID { get; set; }
        public string txpcode { get; set; }
        /// <summary>
        /// autobill, autodispatch, autobillto and autodispatchfr are four distinct string
        /// properties, all null until set.
        /// </summary>
        public string autobill { get; set; }
        public string autodispatch { get; set; }
        public string autoorganisationId { get; set; }
    }
}
