using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the SGST rate of a line.</summary>
    internal static class SgstRateSetter
    {
        public static void SetValue(SaleItemRate target, decimal value) { target.SGSTRate = value; }
        public static void SetValue(PurchaseItemRate target, decimal value) { target.SGSTRate = value; }
    }
}
