using GSTDALC;

namespace Support
{
    /// <summary>A new GST_ImportFromAccPkg_DALC on the caller's application object (its company database).</summary>
    public static class AccountingPackageProvider
    {
        public static GST_ImportFromAccPkg_DALC GetDALClass(GSTApplicatationClass app) { return new GST_ImportFromAccPkg_DALC(app); }
    }
}
