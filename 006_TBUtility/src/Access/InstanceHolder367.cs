using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: divides an amount (a rate in per cent by 100 and the like).</summary>
    internal static class InstanceHolder367
    {
        public static decimal cfv(decimal value, decimal divisor) { return divisor == 0 ? 0 : value / divisor; }
    }
}
