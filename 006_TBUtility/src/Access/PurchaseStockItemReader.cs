using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads the stock item of a purchase line.</summary>
    internal static class PurchaseStockItemReader
    {
        public static string GetValue(PurchaseItemDetail item) { return item.StockItemName; }
    }
}
