using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: joins three values as text.</summary>
    internal static class InstanceHolder041
    {
        public static string Combine(object first, object second, object third) { return string.Concat(first, second, third); }
    }
}
