namespace TBUtility.Tally
{
    /// <summary>Compares tax class names from Tally in one form: trimmed and in upper case.</summary>
    public static class getStringTypeObj
    {
        public static string getTrimedUperValue(string value)
        {
            return (value ?? "").Trim().ToUpperInvariant();
        }

        public static string GetStringTypeValue(string value)
        {
            return getTrimedUperValue(value);
        }
    }
}
