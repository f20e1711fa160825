using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: trims a text (null gives ""), puts it in upper case, gives its length, tells whether it is empty and replaces one text in it by another.</summary>
    internal static class TextHelper
    {
        public static string Normalize(string value) { return (value ?? "").Trim(); }
        public static string ToUpper(string value) { return (value ?? "").ToUpperInvariant(); }
        public static int GetLength(string value) { return (value ?? "").Length; }
        public static bool IsEmpty(string value) { return string.IsNullOrEmpty(value); }
        public static string Replace(string value, string oldText, string newText) { return (value ?? "").Replace(oldText, newText); }
    }
}
