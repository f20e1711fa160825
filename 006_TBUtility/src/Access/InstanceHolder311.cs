using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the item name of a sale line.</summary>
    internal static class InstanceHolder311
    {
        public static void SetValue(SaleItemDetail target, string value) { target.ItemName = value; }
        public static void cbn(SaleItemDetail target, string value) { target.ItemName = value; }
    }
}
