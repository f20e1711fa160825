using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the header of a sale voucher.</summary>
    internal static class InstanceHolder310
    {
        public static SaleVoucherMaster GetVoucher(SaleRegister register) { return register.SaleVoucherMaster; }
        public static SaleVoucherMaster cbl(SaleRegister register) { return register.SaleVoucherMaster; }
    }
}
