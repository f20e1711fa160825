using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets an amount of a list by position.</summary>
    internal static class InstanceHolder115
    {
        public static void SetAt(List<decimal> list, int index, decimal value) { list[index] = value; }
    }
}
