using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads a value as an amount (blank or DBNull gives 0).</summary>
    internal static class InstanceHolder258
    {
        public static decimal ToDecimal(object value) { return value == null || value is DBNull || Convert.ToString(value).Trim().Length == 0 ? 0m : Convert.ToDecimal(value); }
        public static decimal bxl(object value) { return ToDecimal(value); }
    }
}
