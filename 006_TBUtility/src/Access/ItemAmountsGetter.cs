using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the amounts of a sale or purchase line.</summary>
    internal static class ItemAmountsGetter
    {
        public static SaleItemAmount GetAmounts(SaleItemDetail item) { return item.Amount; }
        public static PurchaseItemAmount GetAmounts(PurchaseItemDetail item) { return item.TaxAmounts; }
    }
}
