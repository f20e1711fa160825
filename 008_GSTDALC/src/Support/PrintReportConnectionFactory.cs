using GSTDALC;

namespace Support
{
    /// <summary>A new Print_GSTReport_DALC on the caller's application object (its company database).</summary>
    public static class PrintReportConnectionFactory
    {
        public static Print_GSTReport_DALC Create(GSTApplicatationClass app) { return new Print_GSTReport_DALC(app); }
        public static Print_GSTReport_DALC GetDALClass(GSTApplicatationClass app) { return new Print_GSTReport_DALC(app); }
    }
}
