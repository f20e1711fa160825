using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: adds a sale line to a list.</summary>
    internal static class InstanceHolder143
    {
        public static void Add(List<SaleItemDetail> list, SaleItemDetail item) { list.Add(item); }
        public static void bol(List<SaleItemDetail> list, SaleItemDetail item) { list.Add(item); }
    }
}
