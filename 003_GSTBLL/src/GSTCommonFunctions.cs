using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (The encoded setting values the report-template business class compares.)
    /// </summary>
    public static class GSTCommonFunctions
    {
        public static string GetEncString(string value) { throw new NotSupportedException("GSTCommonFunctions.GetEncString: the encoded table is not part of this source."); }
        public static string GetDecString(string value) { throw new NotSupportedException("GSTCommonFunctions.GetDecString: the encoded table is not part of this source."); }

        // The value conversions and period helpers of the advance-tax push.

        /// <summary>The number the value holds, 0 when it holds none (Utility.ConvertDecimal).</summary>
        public static decimal StringToDecimal(object value) { return Utility.ConvertDecimal(value); }

        public static long StringToLong(object value) { return Utility.ConvertLong(value); }

        public static int ConvertToInt(object value) { return Utility.ConvertInt(value); }

        public static DateTime ConvertToDateTime(object value)
        {
            return Convert.ToDateTime(value, System.Globalization.CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// The month (1 to 12) of a return period given as MMYYYY, as a month number, or as a month
        /// name (full or three letters); 0 when the text names none.
        /// </summary>
        public static int GetMonthNumber(string period)
        {
            string text = (period ?? string.Empty).Trim();
            long number;
            if (long.TryParse(text, out number))
            {
                long month = text.Length > 2 ? number / 10000 : number;
                return month >= 1 && month <= 12 ? (int)month : 0;
            }
            for (int month = 1; month <= 12; month++)
            {
                System.Globalization.DateTimeFormatInfo names = System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat;
                if (string.Equals(text, names.GetMonthName(month), StringComparison.OrdinalIgnoreCase) || string.Equals(text, names.GetAbbreviatedMonthName(month), StringComparison.OrdinalIgnoreCase))
                    return month;
            }
            return 0;
        }

        /// <summary>The last day of a return period given as MMYYYY (a bare month is taken in the current year).</summary>
        public static DateTime GetMonthEndDate(long period)
        {
            int month = period > 12 ? (int)(period / 10000) : (int)period;
            int year = period > 12 ? (int)(period % 10000) : DateTime.Today.Year;
            return new DateTime(year, month, DateTime.DaysInMonth(year, month));
        }

        /// <summary>The number of whole calendar months from the date to today.</summary>
        public static int GetMonthDifference(ref DateTime date)
        {
            DateTime today = DateTime.Today;
            return (today.Year - date.Year) * 12 + today.Month - date.Month;
        }

        /// <summary>True for a total GST rate (per cent) that the GST rate schedule holds.</summary>
        public static bool IsValidGSTRate(decimal rate)
        {
            decimal[] rates = { 0m, 0.1m, 0.25m, 1m, 1.5m, 3m, 5m, 6m, 7.5m, 12m, 18m, 28m };
            return Array.IndexOf(rates, rate) >= 0;
        }
    }
}
