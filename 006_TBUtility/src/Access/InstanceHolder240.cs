using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: tells whether an amount is above another.</summary>
    internal static class InstanceHolder240
    {
        public static bool bwb(decimal value, decimal limit) { return value > limit; }
    }
}
