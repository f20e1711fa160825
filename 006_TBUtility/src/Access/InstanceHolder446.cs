using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads a value as text (DBNull gives "").</summary>
    internal static class InstanceHolder446
    {
        public static string ToText(object value) { return Convert.ToString(value); }
        public static string clx(object value) { return Convert.ToString(value); }
    }
}
