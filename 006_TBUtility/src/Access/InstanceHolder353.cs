using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: makes a list of sale lines.</summary>
    internal static class InstanceHolder353
    {
        public static List<SaleItemDetail> CreateItemList() { return new List<SaleItemDetail>(); }
        public static List<SaleItemDetail> cet() { return new List<SaleItemDetail>(); }
    }
}
