using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_AdvanceTaxImpDetails : EntityBaseNew
    {
        public decimal AdjAdvAmt { get; set; }
        public decimal CGSTAmt { get; set; }
        public decimal CessAmt { get; set; }
        public long ClientCode { get; set; }
        public long ClientSupCode { get; set; }
        public string CompanyState { get; set; }
        public string FiscalAdj { get; set; }
        public decimal IGSTAmt { get; set; }
        public decimal InterStateAmt { get; set; }
        public short MonthId { get; set; }
        public decimal NilAmt { get; set; }
        public decimal NonTaxAmt { get; set; }
        public string PlaceOfSupply { get; set; }
        public string RefundType { get; set; }
        public string RowData { get; set; }
        public decimal SGSTAmt { get; set; }
        public decimal TotalTax { get; set; }
        public int Yearname { get; set; }
    }
}
