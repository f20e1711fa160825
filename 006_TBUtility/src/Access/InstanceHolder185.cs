using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the HSN/SAC code of a sale line.</summary>
    internal static class InstanceHolder185
    {
        public static void SetValue(SaleItemDetail target, string value) { target.Hsn = value; }
        public static void brr(SaleItemDetail target, string value) { target.Hsn = value; }
    }
}
