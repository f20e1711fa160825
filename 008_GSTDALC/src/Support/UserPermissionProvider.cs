using GSTDALC;

namespace Support
{
    /// <summary>A new GST_ManagePremiumUsers_DALC on the caller's application object (its company database).</summary>
    public static class UserPermissionProvider
    {
        public static GST_ManagePremiumUsers_DALC GetDALClass(GSTApplicatationClass app) { return new GST_ManagePremiumUsers_DALC(app); }
    }
}
