using GSTDALC;

namespace Support
{
    /// <summary>A new Print_GSTR2AReport_DALC on the caller's application object (its company database).</summary>
    public static class Gstr2AContextResolver
    {
        public static Print_GSTR2AReport_DALC Create(GSTApplicatationClass app) { return new Print_GSTR2AReport_DALC(app); }
    }
}
