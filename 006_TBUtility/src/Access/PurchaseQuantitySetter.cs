using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the quantity of a purchase line.</summary>
    internal static class PurchaseQuantitySetter
    {
        public static void SetValue(PurchaseItemDetail target, decimal value) { target.Quantity = value; }
    }
}
