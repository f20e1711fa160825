using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the lines of a purchase voucher.</summary>
    internal static class InstanceHolder245
    {
        public static List<PurchaseItemDetail> bwl(PurchaseRegister register) { return register.Items; }
    }
}
