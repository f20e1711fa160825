using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: tells whether a list holds a text.</summary>
    internal static class InstanceHolder162
    {
        public static bool bpx(List<string> list, string value) { return list != null && list.Contains(value); }
    }
}
