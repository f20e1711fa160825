using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: makes a list of sale lines, a sale line, and adds a line to the list.</summary>
    internal static class SaleItemListAccess
    {
        public static List<SaleItemDetail> Create() { return new List<SaleItemDetail>(); }
        public static SaleItemDetail CreateItem() { return new SaleItemDetail(); }
        public static void Add(List<SaleItemDetail> list, SaleItemDetail item) { list.Add(item); }
    }
}
