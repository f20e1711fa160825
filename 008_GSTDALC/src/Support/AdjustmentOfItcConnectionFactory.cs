using GSTDALC;

namespace Support
{
    /// <summary>A new GST_AdjustmentOfITC_DALC on the caller's application object (its company database).</summary>
    public static class AdjustmentOfItcConnectionFactory
    {
        public static GST_AdjustmentOfITC_DALC Create(GSTApplicatationClass app) { return new GST_AdjustmentOfITC_DALC(app); }
    }
}
