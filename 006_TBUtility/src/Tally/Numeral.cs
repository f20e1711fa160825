/*
 * Both methods trim the text and parse it with the invariant culture, returning 0 without parsing
 * when the text is null, empty or whitespace.
 */
using System.Globalization;

namespace TBUtility.Tally
{
    /// <summary>Reads numbers written as text (invariant culture; blank gives 0).</summary>
    internal static class Numeral
    {
        public static int ConvertToInt(string value)
        {
            // Text that is not a whole number, such as "1.5", throws.
            return string.IsNullOrWhiteSpace(value) ? 0 : int.Parse(value.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture);
        }

        public static double ConvertToDouble(string value)
        {
            return string.IsNullOrWhiteSpace(value) ? 0d : double.Parse(value.Trim(), NumberStyles.Float | NumberStyles.AllowThousands, CultureInfo.InvariantCulture);
        }
    }
}
