using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: trims a text.</summary>
    internal static class InstanceHolder113
    {
        public static string Transform(string value) { return (value ?? "").Trim(); }
        public static string bmd(string value) { return (value ?? "").Trim(); }
    }
}
