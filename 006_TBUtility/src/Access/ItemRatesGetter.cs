using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the rates of a sale or purchase line.</summary>
    internal static class ItemRatesGetter
    {
        public static SaleItemRate GetRates(SaleItemDetail item) { return item.Rate; }
        public static PurchaseItemRate GetRates(PurchaseItemDetail item) { return item.TaxRates; }
    }
}
