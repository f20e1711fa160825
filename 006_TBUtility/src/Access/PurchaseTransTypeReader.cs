using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads the transaction type of a purchase line.</summary>
    internal static class PurchaseTransTypeReader
    {
        public static string GetValue(PurchaseItemDetail item) { return item.TransType; }
    }
}
