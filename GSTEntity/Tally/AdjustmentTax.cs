/*
 * Groups an adjustment's amounts and rates, both created by the constructor so neither starts
 * null.
 */
using System;

namespace GSTEntity.Tally
{
    [Serializable]
    public class AdjustmentTax
    {
        public AdjustmentTaxAmount Amount { get; set; }
        public AdjustmentTaxRate Rate { get; set; }

        public AdjustmentTax()
        {
            Amount = new AdjustmentTaxAmount();
            Rate = new AdjustmentTaxRate();
        }
    }
}
