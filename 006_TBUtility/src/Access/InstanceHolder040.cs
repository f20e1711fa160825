using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the rows of a table.</summary>
    internal static class InstanceHolder040
    {
        public static DataRowCollection bgj(DataTable table) { return table.Rows; }
    }
}
