using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the HSN/SAC code of a purchase or sale line.</summary>
    internal static class HsnSetter
    {
        public static void SetValue(PurchaseItemDetail target, string value) { target.HSNCode = value; }
        public static void SetValue(SaleItemDetail target, string value) { target.Hsn = value; }
    }
}
