using System;

namespace GSTUtility
{
    /// <summary>Small text helpers of the import checks.</summary>
    public static class GSTUtilityFunctions
    {
        /// <summary>The value's text without leading and trailing blanks ("" for null or DBNull).</summary>
        public static string GetTrimedValue(object value)
        {
            return UtilityFunction.DBNullToStr(value).Trim();
        }

        /// <summary>The first and last day of a month of a financial year (as Utility.Acc_FinancialPeriod).</summary>
        public static void GetCurrentMonthDateRange(int monthId, int financialYear, ref DateTime fromDate, ref DateTime toDate)
        {
            Utility.Acc_FinancialPeriod(monthId, financialYear, ref fromDate, ref toDate);
        }
    }
}
