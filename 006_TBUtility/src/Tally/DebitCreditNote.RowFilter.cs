using System;
using System.Data;

namespace TBUtility.Tally
{
    public partial class DebitCreditNote
    {
        private sealed partial class RowFilter
        {
            /// <summary>
            /// True for a line of the same item ("No_"), GST group ("GST Group Code") and amount
            /// ("Amount") as the line the filter was made from.
            /// </summary>
            public bool Matches(DataRow row)
            {
                return Convert.ToString(row["No_"]) == ItemName
                    && Convert.ToString(row["GST Group Code"]) == LedgerName
                    && Convert.ToString(row["Amount"]) == HsnCode;
            }
        }
    }
}
