using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives a table by name or by position.</summary>
    internal static class TableSource
    {
        public static DataTable GetTable(DataTableCollection tables, string name) { return tables[name]; }
        public static DataTable GetTable(DataTableCollection tables, int index) { return tables[index]; }
    }
}
