using GSTDALC;

namespace Support
{
    /// <summary>A new GST_AdjustmentOfITC_DALC on the caller's application object (its company database).</summary>
    public static class InstanceHolder138
    {
        public static GST_AdjustmentOfITC_DALC Create(GSTApplicatationClass app) { return new GST_AdjustmentOfITC_DALC(app); }
    }
}
