using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: writes a date in the given format.</summary>
    internal static class InstanceHolder046
    {
        public static string bgv(ref DateTime date, string format) { return date.ToString(format); }
    }
}
