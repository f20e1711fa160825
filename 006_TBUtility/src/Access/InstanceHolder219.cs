using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: compares two amounts for inequality.</summary>
    internal static class InstanceHolder219
    {
        public static bool AreNotEqual(decimal first, decimal second) { return first != second; }
        public static bool buh(decimal first, decimal second) { return first != second; }
    }
}
