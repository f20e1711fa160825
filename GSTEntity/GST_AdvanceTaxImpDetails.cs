using System;

namespace GSTEntity
{
    // GENERATED-ENTITY: columns are the members the parts read and set.
    [Serializable]
    public class GST_AdvanceTaxImpDetails : EntityBaseNew
    {
        public string AdjAdvAmt { get; set; }
        public string CGSTAmt { get; set; }
        public string CessAmt { get; set; }
        public long ClientCode { get; set; }
        public long ClientSupCode { get; set; }
        public string CompanyState { get; set; }
        public string FiscalAdj { get; set; }
        public string IGSTAmt { get; set; }
        public string InterStateAmt { get; set; }
        public short MonthId { get; set; }
        public string NilAmt { get; set; }
        public string NonTaxAmt { get; set; }
        public string PlaceOfSupply { get; set; }
        public string RefundType { get; set; }
        public string RowData { get; set; }
        public string SGSTAmt { get; set; }
        public string TotalTax { get; set; }
        public int Yearname { get; set; }
    }
}
