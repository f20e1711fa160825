using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: tells whether a date lies within a period (whole days).</summary>
    internal static class DateHelper
    {
        public static bool IsBetween(DateTime from, DateTime to, DateTime date) { return date.Date >= from.Date && date.Date <= to.Date; }
    }
}
