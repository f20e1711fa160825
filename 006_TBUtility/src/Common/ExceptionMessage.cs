namespace TBUtility
{
    /// <summary>The text to show for a business-layer result carrier.</summary>
    public static class ExceptionMessage
    {
        public static string Of(WebtelException.WebtelException ex)
        {
            return BrasatiaException.BrasatiaException.GetMessage(ex);
        }
    }
}
