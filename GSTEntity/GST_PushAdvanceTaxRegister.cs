using System;

namespace GSTEntity
{
    // GENERATED-ENTITY: columns are the members the parts read and set.
    [Serializable]
    public class GST_PushAdvanceTaxRegister : EntityPChild
    {
        public string AdjAdv { get; set; }
        public string Branch_GSTIN_Number { get; set; }
        public string CGST_Amount { get; set; }
        public string Cess_Amount { get; set; }
        public string Client_GSTIN_Number { get; set; }
        public string Company_GSTIN_Number { get; set; }
        public string Company_PAN_Number { get; set; }
        public string Company_State { get; set; }
        public string FiscalAadj { get; set; }
        public string GrossAdvRecd { get; set; }
        public string IGST_Amount { get; set; }
        public string Inter_State_SuppliestoRegPerson { get; set; }
        public string Invoice_Date { get; set; }
        public string Invoice_Number { get; set; }
        public string NilAmt { get; set; }
        public string Non_TaxableAmt { get; set; }
        public string Party_GSTIN_Number { get; set; }
        public string Party_Group { get; set; }
        public string Place_Of_Supply { get; set; }
        public string RateOfTax { get; set; }
        public string SGST_Amount { get; set; }
        public string Tax_RefundType { get; set; }
        public string Err_Msg { get; set; }
        public string ProcessFlag { get; set; }
        public string autobillto { get; set; }
        public string autodispatchfr { get; set; }
        public string branch { get; set; }
        public decimal cess_amt { get; set; }
        public string cess_rate { get; set; }
        public int cgst_amt { get; set; }
        public int cgst_rate { get; set; }
        public string compname { get; set; }
        public string date { get; set; }
        public string doctype { get; set; }
        public string erp_gstin { get; set; }
        public string errCode { get; set; }
        public string exportccountry { get; set; }
        public string expref { get; set; }
        public int igst_amt { get; set; }
        public int igst_rate { get; set; }
        public string invdt { get; set; }
        public string invno { get; set; }
        public string invsrname { get; set; }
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
        public int sgst_amt { get; set; }
        public int sgst_rate { get; set; }
        public string srcGSTIN { get; set; }
        public string supply_category { get; set; }
        public decimal taxable_value { get; set; }
        public string transID { get; set; }
        public string txpcode { get; set; }
    }
}
