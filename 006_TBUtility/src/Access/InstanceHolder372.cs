using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: adds a purchase line to a list.</summary>
    internal static class InstanceHolder372
    {
        public static void cgf(List<PurchaseItemDetail> list, PurchaseItemDetail item) { list.Add(item); }
    }
}
