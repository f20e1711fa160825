using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the tables of a data set.</summary>
    internal static class DataSetTablesGetter
    {
        public static DataTableCollection GetTables(DataSet dataSet) { return dataSet.Tables; }
    }
}
