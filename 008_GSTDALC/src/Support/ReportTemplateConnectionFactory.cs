using GSTDALC;

namespace Support
{
    /// <summary>A new GST_ReportTemplate_DALC on the caller's application object (its company database).</summary>
    public static class ReportTemplateConnectionFactory
    {
        public static GST_ReportTemplate_DALC Create(GSTApplicatationClass app) { return new GST_ReportTemplate_DALC(app); }
    }
}
