namespace GSTBLL
{
    /// <summary>The fresh, empty result carrier a report business method starts with.</summary>
    public static class _BrasatiaException
    {
        public static BrasatiaException.BrasatiaException Webexceptionclear() { return new BrasatiaException.BrasatiaException(); }
    }
}
