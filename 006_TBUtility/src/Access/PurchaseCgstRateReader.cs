using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads the CGST rate of a purchase line (the SGST rate equals it).</summary>
    internal static class PurchaseCgstRateReader
    {
        public static decimal GetValue(PurchaseItemRate rates) { return rates.CGSTRate; }
    }
}
