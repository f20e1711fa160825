using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the amounts of a sale line.</summary>
    internal static class InstanceHolder227
    {
        public static SaleItemAmount GetAmounts(SaleItemDetail item) { return item.Amount; }
        public static SaleItemAmount bux(SaleItemDetail item) { return item.Amount; }
    }
}
