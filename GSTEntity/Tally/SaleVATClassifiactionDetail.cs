using System;

namespace GSTEntity.Tally
{
    /// <summary>One tax classification line of a sale voucher.</summary>
    [Serializable]
    public class SaleVATClassifiactionDetail
    {
        public string Id { get; set; } = "";
        public string Description { get; set; } = "";
        public decimal Classification { get; set; }
        public decimal AmountDR { get; set; }
        public decimal AmountCR { get; set; }
    }
}
