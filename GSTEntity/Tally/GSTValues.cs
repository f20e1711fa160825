using System;

namespace GSTEntity.Tally
{
    /// <summary>A value split by tax: IGST, CGST, SGST and cess (rates or amounts).</summary>
    [Serializable]
    public class GSTValues
    {
        public decimal IGST { get; set; }
        public decimal CGST { get; set; }
        public decimal SGST { get; set; }
        public decimal CESS { get; set; }
        public decimal TaxableValue { get; set; }
        public decimal Originalvalue { get; set; }
        public decimal ChallanValue { get; set; }
    }
}
