using GSTDALC;

namespace Support
{
    /// <summary>A new GST_MappedState_DALC on the caller's application object (its company database).</summary>
    public static class InsertTargetFactory
    {
        public static GST_MappedState_DALC GetDALClass(GSTApplicatationClass app) { return new GST_MappedState_DALC(app); }
    }
}
