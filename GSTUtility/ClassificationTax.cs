using System;
using System.Globalization;

namespace GSTUtility
{
    /// <summary>
    /// Names an account package's GST tax classification from its state part and rate
    /// ("&lt;state&gt; @ &lt;rate&gt;%"), and gives back the state part of such a name.
    /// </summary>
    public static class ClassificationTax
    {
        internal const string RateSeparator = " @ ";

        public static string SetClassification_Tax(string state, decimal rate, object detail)
        {
            return (state ?? "").Trim() + RateSeparator + rate.ToString("0.##", CultureInfo.InvariantCulture) + "%";
        }

        /// <summary>The state part of a classification name (the whole name when it has no rate part).</summary>
        public static string GetClassification_Code(string classifyName)
        {
            if (classifyName == null)
                return "";
            int at = classifyName.LastIndexOf(RateSeparator, StringComparison.Ordinal);
            return (at < 0 ? classifyName : classifyName.Substring(0, at)).Trim();
        }
    }
}
