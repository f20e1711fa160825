using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the supply type of a purchase line.</summary>
    internal static class InstanceHolder266
    {
        public static void byb(PurchaseItemDetail target, int value) { target.SupplyType = value; }
    }
}
