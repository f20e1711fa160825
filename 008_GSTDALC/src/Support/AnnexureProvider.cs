using GSTDALC;

namespace Support
{
    /// <summary>A new GST_Annexure_DALC on the caller's application object (its company database).</summary>
    public static class AnnexureProvider
    {
        public static GST_Annexure_DALC GetDALClass(GSTApplicatationClass app) { return new GST_Annexure_DALC(app); }
    }
}
