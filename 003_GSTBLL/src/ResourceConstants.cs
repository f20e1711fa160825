namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this holder exists only so that its callers
    /// compile. Its strings answer null (default), where a throw would break the callers' error dialogs.
    /// </summary>
    internal static class ResourceConstants
    {
        internal static class ServerResourceConstants
        {
            public static string UnExpectedException { get { return default(string); } }
        }
    }
}
