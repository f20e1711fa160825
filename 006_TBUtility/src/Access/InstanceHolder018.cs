using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: starts walking a collection.</summary>
    internal static class InstanceHolder018
    {
        public static IEnumerator bep(IEnumerable items) { return items.GetEnumerator(); }
    }
}
