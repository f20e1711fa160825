using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the cess rate of a line.</summary>
    internal static class CessRateSetter
    {
        public static void SetValue(SaleItemRate target, decimal value) { target.CessRate = value; }
        public static void SetValue(PurchaseItemRate target, decimal value) { target.CessRate = value; }
    }
}
