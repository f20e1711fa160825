/*
 * Holds an adjustment's IGST, CGST and SGST rates as doubles.
 */
using System;

namespace GSTEntity.Tally
{
    [Serializable]
    public class AdjustmentTaxRate
    {
        public double IGSTRate { get; set; }
        public double CGSTRate { get; set; }
        public double SGSTRate { get; set; }
    }
}
