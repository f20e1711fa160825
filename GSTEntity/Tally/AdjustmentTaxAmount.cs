/*
 * Holds an adjustment's taxable value and its IGST, CGST and SGST amounts as doubles.
 */
using System;

namespace GSTEntity.Tally
{
    [Serializable]
    public class AdjustmentTaxAmount
    {
        public double TaxableValue { get; set; }
        public double IGSTAmount { get; set; }
        public double CGSTAmount { get; set; }
        public double SGSTAmount { get; set; }
    }
}
