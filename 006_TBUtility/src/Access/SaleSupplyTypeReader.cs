using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads the supply type of a sale line.</summary>
    internal static class SaleSupplyTypeReader
    {
        public static string GetValue(SaleItemDetail item) { return item.SupplyType; }
    }
}
