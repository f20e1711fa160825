using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: counts a collection and tells whether a list holds a text.</summary>
    internal static class CollectionReader
    {
        public static int Count(ICollection list) { return list.Count; }
        public static bool Contains(ArrayList list, string value) { return list.Contains(value); }
    }
}
