using GSTDALC;

namespace Support
{
    /// <summary>A new GST_B2CSAmmdended_DALC (the amended B2CS rows) on the caller's application object (its company database).</summary>
    public static class B2csAmendedConnectionFactory
    {
        public static GST_B2CSAmmdended_DALC GetDALClass(GSTApplicatationClass app) { return new GST_B2CSAmmdended_DALC(app); }
    }
}
