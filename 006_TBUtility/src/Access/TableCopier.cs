using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: copies a table.</summary>
    internal static class TableCopier
    {
        public static DataTable Copy(DataTable table) { return table.Copy(); }
    }
}
