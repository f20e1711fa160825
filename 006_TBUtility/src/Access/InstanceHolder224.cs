using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: counts purchase lines.</summary>
    internal static class InstanceHolder224
    {
        public static int bur(List<PurchaseItemDetail> items) { return items.Count; }
    }
}
