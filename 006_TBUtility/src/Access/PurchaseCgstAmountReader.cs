using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads the CGST amount of a purchase line (the SGST amount equals it).</summary>
    internal static class PurchaseCgstAmountReader
    {
        public static decimal GetValue(PurchaseItemAmount amounts) { return amounts.CGSTAmount; }
    }
}
