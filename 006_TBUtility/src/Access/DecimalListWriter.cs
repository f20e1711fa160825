using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: adds an amount to a list.</summary>
    internal static class DecimalListWriter
    {
        public static void Add(List<decimal> list, decimal value) { list.Add(value); }
    }
}
