namespace GSTBLL
{
    /// <summary>The entered text without its surrounding blanks (user names, party codes and the like).</summary>
    public static class Holder165
    {
        public static string ixm(string value) { return value == null ? null : value.Trim(); }
    }
}
