using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the supply type of a purchase line or voucher, or (goods or services) of a sale line.</summary>
    internal static class SupplyTypeSetter
    {
        public static void SetValue(PurchaseItemDetail target, int value) { target.SupplyType = value; }
        public static void SetValue(PurchaseVoucherMaster target, short value) { target.SupplyType = value; }
        public static void SetValue(SaleItemDetail target, string value) { target.SupplyType = value; }
    }
}
