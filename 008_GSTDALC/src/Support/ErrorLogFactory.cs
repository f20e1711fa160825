namespace Support
{
    /// <summary>A new error object for a statement builder to log into.</summary>
    public static class ErrorLogFactory
    {
        public static BrasatiaException.BrasatiaException Create()
        {
            return new BrasatiaException.BrasatiaException();
        }
    }
}
