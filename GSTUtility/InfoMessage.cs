namespace GSTUtility
{
    /// <summary>Texts logged when a call ends well.</summary>
    public static class InfoMessage
    {
        public const string InfoSuccess = "Success";
    }
}
