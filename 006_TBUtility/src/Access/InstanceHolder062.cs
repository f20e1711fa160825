using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives a table by position.</summary>
    internal static class InstanceHolder062
    {
        public static DataTable bib(DataTableCollection tables, int index) { return tables[index]; }
    }
}
