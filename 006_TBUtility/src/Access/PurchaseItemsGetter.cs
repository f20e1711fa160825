using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the lines of a purchase voucher.</summary>
    internal static class PurchaseItemsGetter
    {
        public static List<PurchaseItemDetail> GetItems(PurchaseRegister register) { return register.Items; }
    }
}
