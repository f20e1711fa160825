using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the supply type (goods or services) of a sale line.</summary>
    internal static class InstanceHolder290
    {
        public static void SetValue(SaleItemDetail target, string value) { target.SupplyType = value; }
        public static void bzx(SaleItemDetail target, string value) { target.SupplyType = value; }
    }
}
