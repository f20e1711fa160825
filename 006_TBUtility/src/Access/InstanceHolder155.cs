using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads a date text (current culture).</summary>
    internal static class InstanceHolder155
    {
        public static DateTime bpj(string value) { return Convert.ToDateTime(value); }
    }
}
