using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: makes a new list of amounts.</summary>
    internal static class DecimalListFactory
    {
        public static List<decimal> Create() { return new List<decimal>(); }
    }
}
