namespace GSTUtility
{
    /// <summary>Texts logged when a call fails.</summary>
    public static class ErrorMessage
    {
        public const string ErrorFatal = "Fatal error";
    }
}
