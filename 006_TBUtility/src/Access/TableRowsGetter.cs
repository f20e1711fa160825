using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the rows of a table.</summary>
    internal static class TableRowsGetter
    {
        public static DataRowCollection GetRows(DataTable table) { return table.Rows; }
    }
}
