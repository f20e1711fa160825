using System;
using System.Collections.Generic;

namespace GSTEntity.Tally
{
    /// <summary>
    /// One sale voucher read from Tally or an account package. The import reads its header under
    /// the names SaleVoucher, SaleVoucherMaster, Ledger and Party, and its lines under
    /// InventoryItems, ItemDetail, SaleItemDetails and SaleItems: each group is one object.
    /// </summary>
    [Serializable]
    public class SaleRegister
    {
        private SaleVoucherMaster voucher = new SaleVoucherMaster();
        private List<SaleItemDetail> items = new List<SaleItemDetail>();

        public SaleVoucherMaster SaleVoucher { get { return voucher; } set { voucher = value; } }
        public SaleVoucherMaster SaleVoucherMaster { get { return voucher; } set { voucher = value; } }
        public SaleVoucherMaster Ledger { get { return voucher; } set { voucher = value; } }
        public SaleVoucherMaster Party { get { return voucher; } set { voucher = value; } }

        public List<SaleItemDetail> SaleItems { get { return items; } set { items = value; } }
        public List<SaleItemDetail> SaleItemDetails { get { return items; } set { items = value; } }
        public List<SaleItemDetail> InventoryItems { get { return items; } set { items = value; } }
        public List<SaleItemDetail> ItemDetail { get { return items; } set { items = value; } }

        public List<SaleVATClassifiactionDetail> VatClassifications { get; set; }

        public SaleRegister()
        {
            VatClassifications = new List<SaleVATClassifiactionDetail>();
        }
    }
}
