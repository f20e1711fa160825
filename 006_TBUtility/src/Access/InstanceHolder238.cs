using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: puts a text in upper case.</summary>
    internal static class InstanceHolder238
    {
        public static string Transform(string value) { return (value ?? "").ToUpperInvariant(); }
        public static string bvw(string value) { return (value ?? "").ToUpperInvariant(); }
    }
}
