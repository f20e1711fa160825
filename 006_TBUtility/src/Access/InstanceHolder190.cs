using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: joins two texts.</summary>
    internal static class InstanceHolder190
    {
        public static string Combine(string first, string second) { return string.Concat(first, second); }
        public static string bsb(string first, string second) { return string.Concat(first, second); }
    }
}
