/*
 * Holds one advance-tax purchase register row as auto-properties with no logic. The layers that
 * load and push it set each member directly, so no member depends on another and calls can come in
 * any order. Amounts and rates are decimal and read 0 until set. Every other member is a string
 * that stays null until assigned. Several values appear under two spellings, and each spelling has
 * its own storage.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_PushAdvanceTaxRegisterPurchase : EntityPChild
    {
        /// <summary>
        /// CGSTAmount, IGSTAmount, SGSTAmount, CessAmount and TaxableValue have lower-case twins
        /// further down: cgst_amt, igst_amt, sgst_amt, cess_amt and taxable_value. Each pair is two
        /// separate decimals, so a value written to one still reads 0 from the other until that one
        /// is set too.
        /// </summary>
        public decimal CGSTAmount { get; set; }
        public decimal CGSTRate { get; set; }
        public decimal CessAmount { get; set; }
        public decimal IGSTAmount { get; set; }
        public decimal IGSTRate { get; set; }
        public string LocationCode { get; set; }
        public string ProcessFlag { get; set; }
        public string ReturnPeriodMonth { get; set; }
        public string ReturnPeriodYear { get; set; }
        public decimal SGSTAmount { get; set; }
        public decimal SGSTRate { get; set; }
        public decimal TaxableValue { get; set; }
        public string adv_tax_sup_type { get; set; }
        public string autobillto { get; set; }
        public string autodispatchfr { get; set; }
        public string autoorganisationId { get; set; }
        public string bill_no { get; set; }
        public string branch { get; set; }
        /// <summary>
        /// cessRate and cess_rate are also independent decimals, so code that fills one and reads
        /// the other gets 0.
        /// </summary>
        public decimal cessRate { get; set; }
        public decimal cess_amt { get; set; }
        public decimal cess_rate { get; set; }
        public decimal cgst_amt { get; set; }
        public decimal cgst_rate { get; set; }
        public string compname { get; set; }
        /// <summary>
        /// date, invdt and irndt are strings, so no date parsing or checking happens on assignment
        /// and any text given is kept as is.
        /// </summary>
        public string date { get; set; }
        public string description { get; set; }
        public string doctype { get; set; }
        public string erp_gstin { get; set; }
        public string errCode { get; set; }
        public string expiryAdva { get; set; }
        public string exportccountry { get; set; }
        public string expref { get; set; }
        public string gstin_uin { get; set; }
        public string hsn_code { get; set; }
        public string hsnsc { get; set; }
        public decimal igst_amt { get; set; }
        public decimal igst_rate { get; set; }
        public string invdt { get; set; }
        public string invno { get; set; }
        public string invsrname { get; set; }
        /// <summary>
        /// invval holds the invoice value as text, unlike the decimal amounts around it, so it must
        /// be parsed before any arithmetic and may be null or non-numeric.
        /// </summary>
        public string invval { get; set; }
        public string ipaddress { get; set; }
        public string irn_num { get; set; }
        public string irndt { get; set; }
        public string irnno { get; set; }
        public string irnstat { get; set; }
        public string isd { get; set; }
        public string ledger_code { get; set; }
        public string ledger_name { get; set; }
        public string ledname { get; set; }
        public string party_gstin { get; set; }
        public string party_name { get; set; }
        public string place_of_supply { get; set; }
        public string remarks { get; set; }
        public string rid { get; set; }
        public string risp18 { get; set; }
        public string rknError { get; set; }
        public string rknrefno { get; set; }
        public decimal sgst_amt { get; set; }
        public decimal sgst_rate { get; set; }
        public string srcGSTIN { get; set; }
        public string states_code { get; set; }
        public string supply_category { get; set; }
        public decimal taxable_value { get; set; }
        public string transID { get; set; }
        public string txpcode { get; set; }
        public string uom_name { get; set; }
        public string voucher_code { get; set; }
        /// <summary>
        /// autobill and autodispatch are distinct from autobillto and autodispatchfr, and each
        /// keeps its own string.
        /// </summary>
        public string autobill { get; set; }
        public string autodispatch { get; set; }
    }
}
