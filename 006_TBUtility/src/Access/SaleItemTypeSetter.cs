using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the item type of a sale line.</summary>
    internal static class SaleItemTypeSetter
    {
        public static void SetValue(SaleItemDetail target, string value) { target.ItemType = value; }
    }
}
