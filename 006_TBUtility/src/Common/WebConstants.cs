namespace TBUtility
{
    public static class WebConstants
    {
        /// <summary>The error number of a call that succeeded.</summary>
        public const string ERR_0 = "0";
    }
}
