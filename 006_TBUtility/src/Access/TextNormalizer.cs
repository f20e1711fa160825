using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: trims a text (null gives "").</summary>
    internal static class TextNormalizer
    {
        public static string Normalize(string value) { return (value ?? "").Trim(); }
        public static string dnu(string value) { return (value ?? "").Trim(); }
    }
}
