using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_ITCReversalReclaimR2_DALC calls on itself that no file of this part holds; the helpers it shares with the ISD credit and other ITC DALC classes stand in ItcProcedureDALC.
    /// </summary>
    public partial class GST_ITCReversalReclaimR2_DALC
    {
        private static class UtilityGST
        {
            /// <summary>The months of the financial year from April up to the given month, comma-separated (4,5,...,12,1,2,3).</summary>
            public static string GetMonthsForAFinancialYear(int Fyear, int MonthId)
            {
                List<string> months = new List<string>();
                int[] order = { 4, 5, 6, 7, 8, 9, 10, 11, 12, 1, 2, 3 };
                foreach (int month in order)
                {
                    months.Add(month.ToString());
                    if (month == MonthId)
                        break;
                }
                return string.Join(",", months);
            }
        }
    }
}
