namespace GSTUtility
{
    /// <summary>The GST return a record or summary belongs to, and the outcome codes of a return's processing.</summary>
    public enum ReturnType
    {
        GSTR1 = 1,
        GSTR1A,
        GSTR2,
        GSTR2A,
        GSTR3B,
        GSTR4,
        ANX1,
        ANX2,
        B2B,
        CDNR,
        RecordProcessed,
        ProcessFailed
    }
}
