namespace GSTBLL
{
    /// <summary>Hands out the fresh result carrier each business call starts with.</summary>
    public static class ExceptionFactory
    {
        public static BrasatiaException.BrasatiaException GetException() { return new BrasatiaException.BrasatiaException(); }
        public static BrasatiaException.BrasatiaException Clear() { return new BrasatiaException.BrasatiaException(); }
    }
}
