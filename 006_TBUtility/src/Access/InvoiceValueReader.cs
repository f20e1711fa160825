using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads the value of a line.</summary>
    internal static class InvoiceValueReader
    {
        public static decimal GetValue(SaleItemAmount amounts) { return amounts.InvoiceValue; }
        public static decimal GetValue(PurchaseItemAmount amounts) { return amounts.InvoiceValue; }
    }
}
