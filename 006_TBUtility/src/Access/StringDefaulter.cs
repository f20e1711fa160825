using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: replaces one text in a value by another.</summary>
    internal static class StringDefaulter
    {
        public static string dlr(string value, string oldText, string newText) { return (value ?? "").Replace(oldText, newText); }
    }
}
