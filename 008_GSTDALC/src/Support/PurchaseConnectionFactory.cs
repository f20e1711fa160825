using GSTDALC;

namespace Support
{
    /// <summary>A new PurchaseIMPG_DALC on the caller's application object (its company database).</summary>
    public static class PurchaseConnectionFactory
    {
        public static PurchaseIMPG_DALC GetDALClass(GSTApplicatationClass app) { return new PurchaseIMPG_DALC(app); }
    }
}
