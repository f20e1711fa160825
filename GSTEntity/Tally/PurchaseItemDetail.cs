/*
 * Holds one purchase line. Two private fields back the amount and rate names, so whichever name an
 * import sets, the other name returns that same object, and GetItemUnitPrice works on that shared
 * amount.
 */
using System;

namespace GSTEntity.Tally
{
    /// <summary>
    /// One line of a purchase voucher. Its amounts are read under AmountDetail and TaxAmounts, its
    /// rates under RateDetail and TaxRates: each pair is one object.
    /// </summary>
    [Serializable]
    public class PurchaseItemDetail
    {
        /// <summary>
        /// Both start non-null, so reading AmountDetail or RateDetail before an import sets it
        /// gives an empty object rather than null.
        /// </summary>
        private PurchaseItemAmount amount = new PurchaseItemAmount();
        private PurchaseItemRate rate = new PurchaseItemRate();

        /// <summary>
        /// The setter replaces the object itself, not its values, so the object passed in is then
        /// shared by reference with the caller, and setting null through either name makes both
        /// names null.
        /// </summary>
        public PurchaseItemAmount AmountDetail { get { return amount; } set { amount = value; } }
        public PurchaseItemAmount TaxAmounts { get { return amount; } set { amount = value; } }
        public PurchaseItemRate RateDetail { get { return rate; } set { rate = value; } }
        public PurchaseItemRate TaxRates { get { return rate; } set { rate = value; } }

        /// <summary>
        /// SrlNo, SRNo and SerialNo are three independent numbers, not aliases of one another.
        /// </summary>
        public int SrlNo { get; set; }
        public int SRNo { get; set; }
        public int SerialNo { get; set; }
        public string guid { get; set; } = "";
        public string ItemCode { get; set; } = "";
        public string InvoiceItemCode { get; set; } = "";
        public string ItemName { get; set; } = "";
        public string StockItemName { get; set; } = "";
        public string StockGroup { get; set; } = "";
        public string LedgerName { get; set; } = "";
        public string HSNCode { get; set; } = "";
        public string UOM { get; set; } = "";
        public string UnitMeasurement { get; set; } = "";
        public string UnitTypeStr { get; set; } = "";
        public decimal Quantity { get; set; }
        public decimal InvoiceQuantity { get; set; }
        public decimal Rate { get; set; }
        /// <summary>
        /// These rates are stored apart from the ones on RateDetail, so setting one does not change
        /// the other.
        /// </summary>
        public decimal IGSTRate { get; set; }
        public decimal CGSTRate { get; set; }
        public decimal SGSTRate { get; set; }
        public decimal IGSTValue { get; set; }
        public decimal CGSTValue { get; set; }
        public decimal SGSTValue { get; set; }
        public decimal CustomDutyAssVal { get; set; }
        public decimal CustomDutyVal { get; set; }
        public int NonGSTEntity { get; set; }
        public string BillReferenceNo { get; set; } = "";
        public string SupplierName { get; set; } = "";
        public string PNarration { get; set; } = "";
        public string DebitOrCredit { get; set; } = "";
        public string ExpectionType { get; set; } = "";
        public string ItcEligibility { get; set; } = "";
        public string ReceipientType { get; set; } = "";
        public string TaxLiability { get; set; } = "";
        public string TaxNature { get; set; } = "";
        public string TaxOption { get; set; } = "";
        public string TransType { get; set; } = "";
        public string TransTypeId { get; set; } = "";
        public int SupplyType { get; set; }

        /// <summary>Taxable value per unit; 0 when the line has no quantity.</summary>
        public decimal GetItemUnitPrice()
        {
            // Divides the shared amount's TaxableValue by Quantity, not by Rate. A taxable value
            // of 1000 over a quantity of 4 gives 250. A quantity of 0 returns 0 rather than
            // throwing DivideByZeroException, and a negative taxable value gives a negative price.
            return Quantity == 0 ? 0 : amount.TaxableValue / Quantity;
        }
    }
}
