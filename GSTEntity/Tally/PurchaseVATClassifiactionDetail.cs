/*
 * Holds one tax classification line: its name and type as text starting empty, and its rate,
 * amount with tax and tax amount as decimals.
 */
using System;

namespace GSTEntity.Tally
{
    /// <summary>One tax classification line of a purchase voucher.</summary>
    [Serializable]
    public class PurchaseVATClassifiactionDetail
    {
        public string TaxClassificationName { get; set; } = "";
        public string TaxType { get; set; } = "";
        public decimal RateOfTax { get; set; }
        public decimal AmountWithTax { get; set; }
        public decimal TaxAmount { get; set; }
    }
}
