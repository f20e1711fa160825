using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the amounts of a purchase line.</summary>
    internal static class ItemQuantityAccessor
    {
        public static PurchaseItemAmount cor(PurchaseItemDetail item) { return item.TaxAmounts; }
    }
}
