using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the rates of a sale line.</summary>
    internal static class InstanceHolder248
    {
        public static SaleItemRate GetRates(SaleItemDetail item) { return item.Rate; }
        public static SaleItemRate bwr(SaleItemDetail item) { return item.Rate; }
    }
}
