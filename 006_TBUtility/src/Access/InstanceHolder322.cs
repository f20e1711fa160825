using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: tells whether a list holds a text.</summary>
    internal static class InstanceHolder322
    {
        public static bool Contains(ArrayList list, string value) { return list.Contains(value); }
        public static bool ccj(ArrayList list, string value) { return list.Contains(value); }
    }
}
