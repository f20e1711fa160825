using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: makes a list of purchase lines, adds to it, gives a line by position and counts them.</summary>
    internal static class PurchaseItemListAccess
    {
        public static List<PurchaseItemDetail> Create() { return new List<PurchaseItemDetail>(); }
        public static void Add(List<PurchaseItemDetail> list, PurchaseItemDetail item) { list.Add(item); }
        public static PurchaseItemDetail GetAt(List<PurchaseItemDetail> items, int index) { return items[index]; }
        public static int Count(List<PurchaseItemDetail> items) { return items.Count; }
    }
}
