/*
 * Holds a purchase line's amounts as decimals that start at zero.
 */
using System;

namespace GSTEntity.Tally
{
    /// <summary>The amounts of a purchase line.</summary>
    [Serializable]
    public class PurchaseItemAmount
    {
        public decimal TaxableValue { get; set; }
        public decimal InwardAmount { get; set; }
        public decimal IGSTAmount { get; set; }
        public decimal CGSTAmount { get; set; }
        public decimal SGSTAmount { get; set; }
        public decimal AssessableValue { get; set; }
        public decimal InvoiceValue { get; set; }
        public decimal CessAmount { get; set; }
        public decimal PersonAmount { get; set; }
        public decimal AbsoluteAmount { get; set; }
        /// <summary>
        /// The Pass amounts are stored apart from IGSTAmount, CGSTAmount and SGSTAmount, so setting
        /// one group does not change the other.
        /// </summary>
        public decimal PassIGSTAmount { get; set; }
        public decimal PassCGSTAmount { get; set; }
        public decimal PassSGSTAmount { get; set; }

        /// <summary>The taxable value without its sign.</summary>
        public decimal AbsoluteTaxableValue
        {
            // Math.Abs drops the sign, so a taxable value of -1500.00 reads as 1500.00, while
            // TaxableValue itself keeps its sign.
            get { return Math.Abs(TaxableValue); }
        }
        public decimal TotalValue { get; set; }
    }
}
