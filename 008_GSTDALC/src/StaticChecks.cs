namespace GSTDALC
{
    /// <summary>The value check BaseDALC's delete paths make on the caller's exception message.</summary>
    public static class StaticChecks
    {
        /// <summary>True when the value is set and differs from the given failure text.</summary>
        public static bool isNotNull(string value, string failure)
        {
            return value != null && value != failure;
        }
    }
}
