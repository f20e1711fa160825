using System;

namespace GSTEntity.Tally
{
    /// <summary>The tax rates of a purchase line.</summary>
    [Serializable]
    public class PurchaseItemRate
    {
        public decimal IGSTRate { get; set; }
        public decimal CGSTRate { get; set; }
        public decimal SGSTRate { get; set; }
        public decimal CessRate { get; set; }
    }
}
