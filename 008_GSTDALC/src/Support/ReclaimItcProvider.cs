using GSTDALC;

namespace Support
{
    /// <summary>A new GST_ReclaimITCReverseCompute_DALC on the caller's application object (its company database).</summary>
    public static class ReclaimItcProvider
    {
        public static GST_ReclaimITCReverseCompute_DALC GetDALClass(GSTApplicatationClass app) { return new GST_ReclaimITCReverseCompute_DALC(app); }
    }
}
