using GSTDALC;

namespace Support
{
    /// <summary>A new GST_AdvanceTaxR2_DALC on the caller's application object (its company database).</summary>
    public static class AdvanceTaxR2ConnectionFactory
    {
        public static GST_AdvanceTaxR2_DALC Create(GSTApplicatationClass app) { return new GST_AdvanceTaxR2_DALC(app); }
    }
}
