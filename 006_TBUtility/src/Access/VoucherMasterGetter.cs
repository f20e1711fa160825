using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the header of a purchase or sale voucher.</summary>
    internal static class VoucherMasterGetter
    {
        public static PurchaseVoucherMaster GetVoucher(PurchaseRegister register) { return register.PurchaseVoucherMaster; }
        public static SaleVoucherMaster GetVoucher(SaleRegister register) { return register.SaleVoucherMaster; }
    }
}
