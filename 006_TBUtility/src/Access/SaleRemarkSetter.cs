using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the remark of a sale line.</summary>
    internal static class SaleRemarkSetter
    {
        public static void SetValue(SaleItemDetail target, string value) { target.Remark = value; }
    }
}
