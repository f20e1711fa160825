using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: joins a text and a value.</summary>
    internal static class InstanceHolder277
    {
        public static string Combine(string first, object second) { return string.Concat(first, second); }
        public static string byx(string first, object second) { return string.Concat(first, second); }
    }
}
