using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the IGST rate of a line.</summary>
    internal static class IgstRateSetter
    {
        public static void SetValue(SaleItemRate target, decimal value) { target.IGSTRate = value; }
        public static void SetValue(PurchaseItemRate target, decimal value) { target.IGSTRate = value; }
    }
}
