using GSTDALC;

namespace Support
{
    /// <summary>A new GST_EmailDesign_DALC on the caller's application object (its company database).</summary>
    public static class EmailDesignProvider
    {
        public static GST_EmailDesign_DALC GetDALClass(GSTApplicatationClass app) { return new GST_EmailDesign_DALC(app); }
    }
}
