namespace GSTUtility
{
    /// <summary>The GSTR-1 sub-section a computation row belongs to.</summary>
    public enum ComputaionSubGSTR
    {
        B2B = 1,
        B2CL,
        B2CS,
        CDNR,
        EXPWP,
        EXPWOP
    }
}
