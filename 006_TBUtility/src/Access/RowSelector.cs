using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: selects the rows of a table that match a filter.</summary>
    internal static class RowSelector
    {
        public static DataRow[] SelectRows(DataTable table, string filter) { return table.Select(filter); }
    }
}
