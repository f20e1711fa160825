using System.Globalization;

namespace TBUtility.Tally
{
    public static class GlobalString
    {
        /// <summary>The number in a text such as "12" or " 2.5 "; 0 when the text holds none.</summary>
        public static decimal ToNumber(string text)
        {
            decimal value;
            return decimal.TryParse((text ?? "").Trim(), NumberStyles.Number, CultureInfo.InvariantCulture, out value) ? value : 0m;
        }
    }
}
