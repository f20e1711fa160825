using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: compares two texts (ordinal).</summary>
    internal static class StringEqualityCheck
    {
        public static bool AreEqual(string first, string second) { return string.Equals(first, second); }
    }
}
