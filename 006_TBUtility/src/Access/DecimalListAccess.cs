using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: makes a list of amounts, adds to it and reads or sets an amount by position.</summary>
    internal static class DecimalListAccess
    {
        public static List<decimal> Create() { return new List<decimal>(); }
        public static void Add(List<decimal> list, decimal value) { list.Add(value); }
        public static void SetAt(List<decimal> list, int index, decimal value) { list[index] = value; }
        public static decimal GetAt(List<decimal> list, int index) { return list[index]; }
    }
}
