using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the quantity of a purchase line.</summary>
    internal static class InstanceHolder204
    {
        public static void btd(PurchaseItemDetail target, decimal value) { target.Quantity = value; }
    }
}
