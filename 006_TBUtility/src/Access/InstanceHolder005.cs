using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: multiplies two amounts.</summary>
    internal static class InstanceHolder005
    {
        public static decimal Multiply(decimal value, decimal factor) { return value * factor; }
        public static decimal bdp(decimal value, decimal factor) { return value * factor; }
    }
}
