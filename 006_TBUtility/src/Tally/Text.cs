using System.Globalization;

namespace TBUtility.Tally
{
    /// <summary>Reads amounts written as text by Tally.</summary>
    internal static class Text
    {
        /// <summary>The amount in the text ("1,180.00", "-50"); 0 when the text holds none.</summary>
        public static decimal ConverttoDec(string value)
        {
            decimal result;
            return decimal.TryParse((value ?? "").Trim(), NumberStyles.Number, CultureInfo.InvariantCulture, out result) ? result : 0m;
        }
    }
}
