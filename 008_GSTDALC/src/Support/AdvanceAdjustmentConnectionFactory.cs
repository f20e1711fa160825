using GSTDALC;

namespace Support
{
    /// <summary>A new GST_AdvanceAdjustment_DALC on the caller's application object (its company database).</summary>
    public static class AdvanceAdjustmentConnectionFactory
    {
        public static GST_AdvanceAdjustment_DALC Create(GSTApplicatationClass app) { return new GST_AdvanceAdjustment_DALC(app); }
    }
}
