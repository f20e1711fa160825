using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the kind number of a sale line.</summary>
    internal static class InstanceHolder206
    {
        public static void SetValue(SaleItemDetail target, int value) { target.ItemCount = value; }
        public static void bth(SaleItemDetail target, int value) { target.ItemCount = value; }
    }
}
