using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: makes a view of a table with a filter and a sort order, and turns a view into a table.</summary>
    internal static class DataViewAccess
    {
        public static DataView Create(DataTable table, string filter, string sort, DataViewRowState state) { return new DataView(table, filter, sort, state); }
        public static DataTable ToTable(DataView view) { return view.ToTable(); }
    }
}
