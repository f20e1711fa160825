using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads an amount of a list by position.</summary>
    internal static class InstanceHolder282
    {
        public static decimal GetAt(List<decimal> list, int index) { return list[index]; }
        public static decimal bzh(List<decimal> list, int index) { return list[index]; }
    }
}
