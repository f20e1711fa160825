/*
 * Holds a sale line's rates as decimals that start at zero.
 */
using System;

namespace GSTEntity.Tally
{
    /// <summary>The tax rates of a sale line.</summary>
    [Serializable]
    public class SaleItemRate
    {
        public decimal TaxRate { get; set; }
        /// <summary>
        /// IGSTRate and IGST, and likewise the CGST and SGST pairs, are separate stored properties,
        /// not aliases as in the amount class, so setting one leaves the other unchanged.
        /// </summary>
        public decimal IGSTRate { get; set; }
        public decimal CGSTRate { get; set; }
        public decimal SGSTRate { get; set; }
        public decimal IGST { get; set; }
        public decimal CGST { get; set; }
        public decimal SGST { get; set; }
        public decimal CST { get; set; }
        public decimal CessRate { get; set; }
        public decimal Value { get; set; }
        public decimal ActualValue { get; set; }
        public decimal BilledValue { get; set; }
    }
}
