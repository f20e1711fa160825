namespace Support
{
    /// <summary>Whether a text is null or empty.</summary>
    public static class EmptyChecker
    {
        public static bool IsEmpty(string text)
        {
            return string.IsNullOrEmpty(text);
        }
    }
}
