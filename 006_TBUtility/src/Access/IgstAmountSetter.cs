using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the IGST amount of a line.</summary>
    internal static class IgstAmountSetter
    {
        public static void SetValue(SaleItemAmount target, decimal value) { target.IGST = value; }
        public static void SetValue(PurchaseItemAmount target, decimal value) { target.IGSTAmount = value; }
    }
}
