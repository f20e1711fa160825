using GSTDALC;

namespace Support
{
    /// <summary>A new Print_GSTR2Report_DALC on the caller's application object (its company database).</summary>
    public static class Gstr2ContextResolver
    {
        public static Print_GSTR2Report_DALC Create(GSTApplicatationClass app) { return new Print_GSTR2Report_DALC(app); }
    }
}
