using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: encodes the password that the Navision settings file keeps. The cipher is not part of this source; the method exists only so that its caller compiles.</summary>
    internal static class InstanceHolder362
    {
        public static string cfl(string value) { throw new NotSupportedException("The settings password cipher is not part of this source."); }
    }
}
