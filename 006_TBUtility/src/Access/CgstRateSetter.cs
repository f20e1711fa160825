using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the CGST rate of a line.</summary>
    internal static class CgstRateSetter
    {
        public static void SetValue(SaleItemRate target, decimal value) { target.CGSTRate = value; }
        public static void SetValue(PurchaseItemRate target, decimal value) { target.CGSTRate = value; }
    }
}
