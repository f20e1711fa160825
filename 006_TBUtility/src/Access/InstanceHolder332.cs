using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: makes a sale line.</summary>
    internal static class InstanceHolder332
    {
        public static SaleItemDetail CreateItem() { return new SaleItemDetail(); }
        public static SaleItemDetail cdd() { return new SaleItemDetail(); }
    }
}
