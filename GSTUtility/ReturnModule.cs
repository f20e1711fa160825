namespace GSTUtility
{
    /// <summary>The section of a return a computation or export row belongs to.</summary>
    public enum ReturnModule
    {
        ADVANCE = 1,
        ADVANCEADJ,
        PASSTHROUGH,
        B2BAMD,
        GTA,
        EXPWP,
        EXPWOP,
        EXPWPAMD,
        EXPWOPAMD,
        DEXPWP,
        DEXPWOP,
        DEXPWPAMD,
        DEXPWOPAMD,
        REVISEDEXPWP,
        REVISEDEXPWOP,
        REVISEDDEXPWP,
        REVISEDDEXPWOP,
        ComputationReceipts,
        ComputationPayments
    }
}
