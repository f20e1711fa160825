/*
 * Holds one sale line. Private fields back the amount and rate names, and further aliases give a
 * second spelling for the item name and the HSN.
 */
using System;

namespace GSTEntity.Tally
{
    /// <summary>
    /// One line of a sale voucher. Its amounts are read under Amount and SaleInvoice, its rates
    /// under Rate and TaxRate: each pair is one object.
    /// </summary>
    [Serializable]
    public class SaleItemDetail
    {
        /// <summary>
        /// Both start non-null, so Amount and Rate read as empty objects until an import assigns
        /// them; an assignment replaces the object shared by both names.
        /// </summary>
        private SaleItemAmount amount = new SaleItemAmount();
        private SaleItemRate rate = new SaleItemRate();

        public SaleItemAmount Amount { get { return amount; } set { amount = value; } }
        public SaleItemAmount SaleInvoice { get { return amount; } set { amount = value; } }
        public SaleItemRate Rate { get { return rate; } set { rate = value; } }
        public SaleItemRate TaxRate { get { return rate; } set { rate = value; } }

        public string ItemCode { get; set; } = "";
        public string ItemName { get; set; } = "";
        /// <summary>
        /// Itemname and Hsnsac read and write ItemName and Hsn, so either spelling sets the same
        /// value.
        /// </summary>
        public string Itemname { get { return ItemName; } set { ItemName = value; } }
        public string ItemType { get; set; } = "";
        public string ItemUnit { get; set; } = "";
        public int UnitId { get; set; }
        public int ItemCount { get; set; }
        public string Hsn { get; set; } = "";
        public string Hsnsac { get { return Hsn; } set { Hsn = value; } }
        public string BarCode { get; set; } = "";
        public string Batchcode { get; set; } = "";
        public string BillNo { get; set; } = "";
        public string CustomerName { get; set; } = "";
        public string DocumentType { get; set; } = "";
        public string LedgerType { get; set; } = "";
        public string NOCGU { get; set; } = "";
        public string Remark { get; set; } = "";
        public string VehicleNo { get; set; } = "";
        /// <summary>
        /// TaxableAmt is text and TaxableValue a decimal, and both are stored apart from the
        /// TaxableValue on Amount; none is copied into another.
        /// </summary>
        public string TaxableAmt { get; set; } = "";
        public decimal TaxableValue { get; set; }
        /// <summary>
        /// SupplyType is text here, while the purchase classes store SupplyType as a number.
        /// </summary>
        public string SupplyType { get; set; } = "";
    }
}
