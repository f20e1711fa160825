using System;
using System.Globalization;

namespace TBUtility.Tally
{
    /// <summary>Reads the dates of Tally's voucher register reply.</summary>
    internal static class VoucherRegisterReader
    {
        private static readonly string[] DateFormats = { "d-MMM-yy", "d-MMM-yyyy", "yyyyMMdd", "dd-MM-yyyy", "dd/MM/yyyy" };

        /// <summary>A Tally date ("1-Apr-24", "20240401"); DateTime.MinValue when it is none.</summary>
        public static DateTime ConvertDate(string value)
        {
            DateTime result;
            return DateTime.TryParseExact((value ?? "").Trim(), DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, out result) ? result : DateTime.MinValue;
        }
    }
}
