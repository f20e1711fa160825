using GSTDALC;

namespace Support
{
    /// <summary>A new GST_EmailMessage_DLL on the caller's application object (its company database).</summary>
    public static class EmailMessageProvider
    {
        public static GST_EmailMessage_DLL GetDALClass(GSTApplicatationClass app) { return new GST_EmailMessage_DLL(app); }
    }
}
