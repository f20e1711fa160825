namespace GSTBLL
{
    /// <summary>Status codes of the accounting-package connection: 1 is a working connection (as TBUtility's TestConnection counts it), 0 none.</summary>
    public static class Webconstants
    {
        public const int FAILURE = 0;
    }
}
