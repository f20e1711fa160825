using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the header of a purchase voucher.</summary>
    internal static class InstanceHolder053
    {
        public static PurchaseVoucherMaster bhj(PurchaseRegister register) { return register.PurchaseVoucherMaster; }
    }
}
