using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the SGST amount of a line.</summary>
    internal static class SgstAmountSetter
    {
        public static void SetValue(SaleItemAmount target, decimal value) { target.SGST = value; }
        public static void SetValue(PurchaseItemAmount target, decimal value) { target.SGSTAmount = value; }
    }
}
