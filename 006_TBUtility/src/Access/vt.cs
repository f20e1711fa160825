using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the rates of a purchase line.</summary>
    internal static class vt
    {
        public static PurchaseItemRate cqj(PurchaseItemDetail item) { return item.TaxRates; }
    }
}
