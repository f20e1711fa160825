using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads a value as a whole number, an amount or a number (blank or DBNull gives 0), or as text (DBNull gives "").</summary>
    internal static class ValueConverter
    {
        public static int ToInt(object value) { return value == null || value is DBNull || Convert.ToString(value).Trim().Length == 0 ? 0 : Convert.ToInt32(value); }
        public static decimal ToDecimal(object value) { return value == null || value is DBNull || Convert.ToString(value).Trim().Length == 0 ? 0m : Convert.ToDecimal(value); }
        public static double ToDouble(object value) { return value == null || value is DBNull || Convert.ToString(value).Trim().Length == 0 ? 0d : Convert.ToDouble(value); }
        public static string ToText(object value) { return Convert.ToString(value); }
    }
}
