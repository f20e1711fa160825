using GSTDALC;

namespace Support
{
    /// <summary>A new GST_AdvanceAdjustmentR2_DALC on the caller's application object (its company database).</summary>
    public static class AdvanceAdjustmentContextResolver
    {
        public static GST_AdvanceAdjustmentR2_DALC Create(GSTApplicatationClass app) { return new GST_AdvanceAdjustmentR2_DALC(app); }
    }
}
