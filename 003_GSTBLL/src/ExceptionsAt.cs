namespace GSTBLL
{
    /// <summary>The layer an error was caught in, the caption of its message.</summary>
    public enum ExceptionsAt
    {
        BusinessLayer,
        PresentationLayer
    }
}
