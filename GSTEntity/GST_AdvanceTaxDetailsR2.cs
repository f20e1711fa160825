using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_AdvanceTaxDetailsR2 : EntityBaseNew
    {
        public string BillNo { get; set; }
        public decimal CessAmount { get; set; }
        public decimal CessRate { get; set; }
        public decimal CgstAmount { get; set; }
        public decimal CgstRate { get; set; }
        public long CompanyId { get; set; }
        public string Description { get; set; }
        public long EndPeriod { get; set; }
        public int FinYear { get; set; }
        public string HsnCode { get; set; }
        public decimal IgstAmount { get; set; }
        public decimal IgstRate { get; set; }
        public string Period { get; set; }
        public string Remarks { get; set; }
        public decimal SgstAmount { get; set; }
        public decimal SgstRate { get; set; }
        public decimal TaxRate { get; set; }
        public string Uom { get; set; }
    }
}
