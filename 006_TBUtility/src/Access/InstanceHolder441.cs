using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: works out the value of a sale line from its taxable value and taxes.</summary>
    internal static class InstanceHolder441
    {
        public static decimal cln(SaleItemAmount amounts) { return InstanceHolder010.Calculate(amounts); }
    }
}
