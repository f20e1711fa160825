namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this holder exists only so that its callers
    /// compile. Its names answer null (default), so no connection mode equals them.
    /// </summary>
    internal static class DataBaseConstants
    {
        public static string GSTModule { get { return default(string); } }
        public static string GST { get { return default(string); } }
    }
}
