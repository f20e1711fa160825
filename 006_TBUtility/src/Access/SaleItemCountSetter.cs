using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the kind number of a sale line.</summary>
    internal static class SaleItemCountSetter
    {
        public static void SetValue(SaleItemDetail target, int value) { target.ItemCount = value; }
    }
}
