using System.Collections.Generic;
using Support;

namespace GSTDALC
{
    /// <summary>The delete of an invoice's child records that the client's sale register asks for (bll_UtilFunction.fnDeleteChildrecords).</summary>
    public partial class SaleRegisterMaster_DALC
    {
        /// <summary>
        /// Deletes in one transaction the rows of the child table and of the reference table whose key column
        /// holds the parent's id; the parent row is left to its caller's own delete. The names are the client's
        /// table and column names.
        /// </summary>
        public bool DeleteChildRecords(string childTable, string parentTable, string parentKey, string referenceTable, long parentId, ref BrasatiaException.BrasatiaException webexception)
        {
            string byParent = " WHERE " + Name(parentKey) + " = @id";
            return ParameterisedQuery.Execute(mdl_dbname, new List<string>
            {
                "DELETE FROM " + Name(childTable) + byParent,
                "DELETE FROM " + Name(referenceTable) + byParent
            }, ref webexception, "@id", parentId);
        }

        /// <summary>A table or column name as a quoted identifier.</summary>
        private static string Name(string name)
        {
            return "`" + (name ?? string.Empty).Replace("`", string.Empty) + "`";
        }
    }
}
