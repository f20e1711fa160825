using System;

namespace GSTEntity
{
    // GENERATED-ENTITY: columns are the members the parts read and set.
    [Serializable]
    public class GST_AdvanceTaxDetailsR2 : EntityBaseNew
    {
        public string BillNo { get; set; }
        public decimal CessAmount { get; set; }
        public string CessRate { get; set; }
        public int CgstAmount { get; set; }
        public int CgstRate { get; set; }
        public long CompanyId { get; set; }
        public string Description { get; set; }
        public long EndPeriod { get; set; }
        public int FinYear { get; set; }
        public string HsnCode { get; set; }
        public int IgstAmount { get; set; }
        public int IgstRate { get; set; }
        public string Period { get; set; }
        public string Remarks { get; set; }
        public int SgstAmount { get; set; }
        public int SgstRate { get; set; }
        public string TaxRate { get; set; }
        public string Uom { get; set; }
    }
}
