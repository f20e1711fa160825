using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: turns a tax factor into a decimal.</summary>
    internal static class InstanceHolder030
    {
        public static decimal bfp(int factor) { return factor; }
    }
}
