using System;

namespace GSTEntity.Tally
{
    /// <summary>Totals of a purchase voucher.</summary>
    [Serializable]
    public class PurchaseVoucherSummary
    {
        public decimal TotalInvoiceValue { get; set; }
    }
}
