using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_ComputationListData_DALC calls on itself that no file of this part holds; the helpers it shares with like classes stand in LoggedStepDALC.
    /// </summary>
    public partial class GST_ComputationListData_DALC
    {
        private static class GSTDate
        {
            /// <summary>The calendar year and month (yyyymm) of a month of the financial year: months 1-3 fall in the next calendar year.</summary>
            public static string GetYearMonth(int Fyear, int MonthId)
            {
                return (MonthId < 4 ? Fyear + 1 : Fyear).ToString() + MonthId.ToString("00");
            }
        }
    }
}
