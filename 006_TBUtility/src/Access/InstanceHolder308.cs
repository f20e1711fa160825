using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the supply type of a purchase voucher.</summary>
    internal static class InstanceHolder308
    {
        public static void cbh(PurchaseVoucherMaster target, short value) { target.SupplyType = value; }
    }
}
