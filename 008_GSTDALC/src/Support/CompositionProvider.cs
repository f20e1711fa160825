using GSTDALC;

namespace Support
{
    /// <summary>A new GST2PurchageRegisterMaster_DALC on the caller's application object (its company database).</summary>
    public static class CompositionProvider
    {
        public static GST2PurchageRegisterMaster_DALC Create(GSTApplicatationClass app) { return new GST2PurchageRegisterMaster_DALC(app); }
        public static GST2PurchageRegisterMaster_DALC GetDALClass(GSTApplicatationClass app) { return new GST2PurchageRegisterMaster_DALC(app); }
    }
}
