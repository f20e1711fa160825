using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: counts a collection.</summary>
    internal static class ItemValueReader
    {
        public static int GetCount(ICollection list) { return list.Count; }
        public static int cph(ICollection list) { return list.Count; }
    }
}
