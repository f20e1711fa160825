using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What gstr2_tdscredit_DALC calls on itself: its query runner, joined to BaseDALC through
    /// DalcQueryRunner (each entry of the collection is a table name and its SQL).
    /// </summary>
    public partial class gstr2_tdscredit_DALC
    {
        private DataSet PerformLinqDataBind(Dictionary<string, string> queries, ref BrasatiaException.BrasatiaException webexception)
        {
            return DalcQueryRunner.Select(this, queries, ref webexception);
        }
    }
}
