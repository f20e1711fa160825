using GSTDALC;

namespace Support
{
    /// <summary>A new GST_TDSDeposit_DALC on the caller's application object (its company database).</summary>
    public static class TdsDepositContextResolver
    {
        public static GST_TDSDeposit_DALC Create(GSTApplicatationClass app) { return new GST_TDSDeposit_DALC(app); }
    }
}
