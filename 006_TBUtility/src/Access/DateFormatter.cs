using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: writes a date in the given format and reads a date text (current culture).</summary>
    internal static class DateFormatter
    {
        public static string Format(ref DateTime date, string format) { return date.ToString(format); }
        public static DateTime Parse(string value) { return Convert.ToDateTime(value); }
    }
}
