using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: rounds an amount to the given number of decimals.</summary>
    internal static class InstanceHolder345
    {
        public static decimal ced(decimal value, int decimals) { return Math.Round(value, decimals); }
    }
}
