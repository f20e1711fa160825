using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the item name of a purchase line.</summary>
    internal static class SingletonHolderBq
    {
        public static void bch(PurchaseItemDetail target, string value) { target.ItemName = value; }
    }
}
