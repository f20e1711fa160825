using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: tells whether a list holds a text and reads a text by position.</summary>
    internal static class StringListReader
    {
        public static bool Contains(List<string> list, string value) { return list != null && list.Contains(value); }
        public static string GetAt(List<string> list, int index) { return list[index]; }
    }
}
