namespace GSTBLL
{
    /// <summary>Compares two texts exactly (the status text a server call leaves in its result carrier).</summary>
    public static class StringOperation
    {
        public static bool CompareString(string first, string second) { return string.Equals(first, second, System.StringComparison.Ordinal); }
    }
}
