using System;

namespace GSTEntity
{
    // GENERATED-ENTITY: columns are the members the parts read and set.
    [Serializable]
    public class GST_ItemwiseSaleRegister : EntityBaseNew
    {
        public int PfSlno { get; set; }
        public string CESSRate { get; set; }
        public int CGSTAmount { get; set; }
        public string CGSTRate { get; set; }
        public decimal CessAmount { get; set; }
        public long CompanyId { get; set; }
        public string Description { get; set; }
        public long FinancialPeriod { get; set; }
        public int FinancialYear { get; set; }
        public string GoodsorService { get; set; }
        public string GstRate { get; set; }
        public string HSNCode { get; set; }
        public int IGSTAmount { get; set; }
        public string IGSTRate { get; set; }
        public string ItemCode { get; set; }
        public string ItemName { get; set; }
        public int MonthId { get; set; }
        public string NetAmount { get; set; }
        public short NoOfInvoices { get; set; }
        public int Quantity { get; set; }
        public int SGSTAmount { get; set; }
        public string SGSTRate { get; set; }
        public string SupplyType { get; set; }
        public string TaxCategory { get; set; }
        public decimal Taxableamt { get; set; }
        public string UQC { get; set; }
    }
}
