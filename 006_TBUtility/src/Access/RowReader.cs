using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads a column of a row.</summary>
    internal static class RowReader
    {
        public static object GetValue(DataRow row, string column) { return row[column]; }
    }
}
