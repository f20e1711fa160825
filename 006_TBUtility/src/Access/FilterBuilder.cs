using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: builds a row filter from its three parts.</summary>
    internal static class FilterBuilder
    {
        public static string Combine(string first, string value, string last) { return string.Concat(first, value, last); }
    }
}
