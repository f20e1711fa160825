using GSTDALC;

namespace Support
{
    /// <summary>A new GST_UserLockMaster_DALC on the caller's application object (its company database).</summary>
    public static class UserLockConnectionFactory
    {
        public static GST_UserLockMaster_DALC Create(GSTApplicatationClass app) { return new GST_UserLockMaster_DALC(app); }
    }
}
