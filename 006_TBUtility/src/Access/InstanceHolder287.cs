using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives a purchase line by position.</summary>
    internal static class InstanceHolder287
    {
        public static PurchaseItemDetail bzr(List<PurchaseItemDetail> items, int index) { return items[index]; }
    }
}
