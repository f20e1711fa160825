using System;
using System.Collections.Generic;

namespace GSTEntity.Tally
{
    /// <summary>
    /// One purchase voucher read from Tally or an account package. The import reads its header
    /// under the names PurchaseMaster, PurchaseVoucherMaster and PurchaseVoucherMasters, its lines
    /// under Items, ItemDetails and StockCategory (each group is one object), and its tax
    /// classification lines under guid.
    /// </summary>
    [Serializable]
    public class PurchaseRegister
    {
        private PurchaseVoucherMaster voucher = new PurchaseVoucherMaster();
        private List<PurchaseItemDetail> items = new List<PurchaseItemDetail>();

        public PurchaseVoucherMaster PurchaseVoucherMaster { get { return voucher; } set { voucher = value; } }
        public PurchaseVoucherMaster PurchaseVoucherMasters { get { return voucher; } set { voucher = value; } }
        public PurchaseVoucherMaster PurchaseMaster { get { return voucher; } set { voucher = value; } }

        public List<PurchaseItemDetail> Items { get { return items; } set { items = value; } }
        public List<PurchaseItemDetail> ItemDetails { get { return items; } set { items = value; } }
        public List<PurchaseItemDetail> StockCategory { get { return items; } set { items = value; } }

        public List<PurchaseVATClassifiactionDetail> guid { get; set; }

        public PurchaseRegister()
        {
            guid = new List<PurchaseVATClassifiactionDetail>();
        }
    }
}
