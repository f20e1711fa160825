namespace TBUtility
{
    public static class ResourceInstance
    {
        /// <summary>The text to show for a business-layer result carrier.</summary>
        public static string WebGetMessage(WebtelException.WebtelException ex)
        {
            return BrasatiaException.BrasatiaException.GetMessage(ex);
        }
    }
}
