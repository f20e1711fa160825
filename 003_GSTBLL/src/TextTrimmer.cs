namespace GSTBLL
{
    /// <summary>The entered text without its surrounding blanks (user names, party codes and the like).</summary>
    public static class TextTrimmer
    {
        public static string Trim(string value) { return value == null ? null : value.Trim(); }
    }
}
