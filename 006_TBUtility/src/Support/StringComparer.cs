namespace Support
{
    /// <summary>Member-access proxy of the purchase import: compares two texts (ordinal).</summary>
    internal static class StringComparer
    {
        public static bool dan(string first, string second)
        {
            return string.Equals(first, second);
        }
    }
}
