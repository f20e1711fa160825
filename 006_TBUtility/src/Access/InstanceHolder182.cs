using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads a text of a list by position.</summary>
    internal static class InstanceHolder182
    {
        public static string brl(List<string> list, int index) { return list[index]; }
    }
}
