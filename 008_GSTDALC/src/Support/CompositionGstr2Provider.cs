using GSTDALC;

namespace Support
{
    /// <summary>A new GST_2PurchaseRegisterDump_DALC on the caller's application object (its company database).</summary>
    public static class CompositionGstr2Provider
    {
        public static GST_2PurchaseRegisterDump_DALC GetDALClass(GSTApplicatationClass app) { return new GST_2PurchaseRegisterDump_DALC(app); }
    }
}
