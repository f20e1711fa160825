using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: joins two or three values as text.</summary>
    internal static class TextJoiner
    {
        public static string Combine(string first, object second) { return string.Concat(first, second); }
        public static string Combine(object first, object second, object third) { return string.Concat(first, second, third); }
    }
}
