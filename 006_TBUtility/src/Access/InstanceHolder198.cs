using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: compares two amounts for equality.</summary>
    internal static class InstanceHolder198
    {
        public static bool AreEqual(decimal first, decimal second) { return first == second; }
        public static bool bsr(decimal first, decimal second) { return first == second; }
    }
}
