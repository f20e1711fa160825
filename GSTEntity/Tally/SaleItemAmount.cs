/*
 * Holds a sale line's amounts as decimals that start at zero.
 */
using System;

namespace GSTEntity.Tally
{
    /// <summary>The amounts of a sale line.</summary>
    [Serializable]
    public class SaleItemAmount
    {
        public decimal IGST { get; set; }
        public decimal CGST { get; set; }
        public decimal SGST { get; set; }
        /// <summary>
        /// The Amount names are aliases of IGST, CGST and SGST, so setting IGSTAmount to 90 makes
        /// IGST read 90 as well.
        /// </summary>
        public decimal IGSTAmount { get { return IGST; } set { IGST = value; } }
        public decimal CGSTAmount { get { return CGST; } set { CGST = value; } }
        public decimal SGSTAmount { get { return SGST; } set { SGST = value; } }
        /// <summary>
        /// CST and CessAmount have no alias and are stored on their own.
        /// </summary>
        public decimal CST { get; set; }
        public decimal CessAmount { get; set; }
        public decimal Qty { get; set; }
        public decimal AltQty { get; set; }
        public decimal QtyType { get; set; }
        public decimal TaxableValue { get; set; }
        public decimal InvoiceValue { get; set; }
        public decimal TotalValue { get; set; }
    }
}
