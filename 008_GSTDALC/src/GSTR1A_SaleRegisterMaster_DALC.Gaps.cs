using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GSTR1A_SaleRegisterMaster_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GSTR1A_SaleRegisterMaster_DALC
    {
        private DataSet PerformLinqDataBind<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Select(this, queries, ref error);
        }

        private static class Forms
        {
            public static class Utility
            {
                /// <summary>The status text the query run left on the error object.</summary>
                public static object getWebExceptionValue(WebtelException.WebtelException error)
                {
                    return error == null ? null : error.getExceptionMessage();
                }

                public static DataTableCollection getTablesInsideDataSet(DataSet data) { return data == null ? null : data.Tables; }

                /// <summary>The number of rows of the table at the position (0 when there is none).</summary>
                public static object getTableValue(DataTableCollection tables, int index)
                {
                    return tables != null && tables.Count > index ? tables[index].Rows.Count : 0;
                }

                public static DataTable getTableValue(DataTableCollection tables, string name)
                {
                    return tables != null && tables.Contains(name) ? tables[name] : null;
                }

                /// <summary>The column's value in the first row (null when the table has none).</summary>
                public static object getRowValueByColumnName1(DataTable table, string column)
                {
                    return table != null && table.Rows.Count > 0 && table.Columns.Contains(column) ? table.Rows[0][column] : null;
                }
            }
        }

        /// <summary>The named data-access method's delete is not part of this source.</summary>
        private bool hardDeleteData<T>(string dataAccessMethod, ref T error) where T : WebtelException.WebtelException, new()
        {
            throw new NotSupportedException("The data-access method " + dataAccessMethod + " is not part of this source.");
        }
    }
}
