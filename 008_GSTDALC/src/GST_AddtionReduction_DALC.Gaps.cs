using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_AddtionReduction_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_AddtionReduction_DALC
    {
        private static class ApplicationActions
        {
            public const string ADDITIONREDUCTION = "#ADDITIONREDUCTION@";
        }

        private static class PeriodFormatter
        {
            /// <summary>The return period MMYYYY: months 1-3 fall in the calendar year after the financial year's start.</summary>
            public static string FetchMonthPeriod(int Fyear, int MonthId)
            {
                return MonthId.ToString("00") + (MonthId < 4 ? Fyear + 1 : Fyear).ToString();
            }
        }
    }
}
