using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: makes a purchase line.</summary>
    internal static class PurchaseItemFactory
    {
        public static PurchaseItemDetail Create() { return new PurchaseItemDetail(); }
    }
}
