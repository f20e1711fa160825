using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads a value as a whole number (blank or DBNull gives 0).</summary>
    internal static class InstanceHolder254
    {
        public static int ToInt(object value) { return value == null || value is DBNull || Convert.ToString(value).Trim().Length == 0 ? 0 : Convert.ToInt32(value); }
    }
}
