using GSTDALC;

namespace Support
{
    /// <summary>A new PurchageRegisterMaster2B_DALC on the caller's application object (its company database).</summary>
    public static class Gstr2BConnectionFactory
    {
        public static PurchageRegisterMaster2B_DALC GetDALClass(GSTApplicatationClass app) { return new PurchageRegisterMaster2B_DALC(app); }
        public static PurchageRegisterMaster2B_DALC GetGSTApplication(GSTApplicatationClass app) { return new PurchageRegisterMaster2B_DALC(app); }
    }
}
