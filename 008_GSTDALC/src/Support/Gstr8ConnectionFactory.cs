using GSTDALC;

namespace Support
{
    /// <summary>A new GST_GSTR8_DALC on the caller's application object (its company database).</summary>
    public static class Gstr8ConnectionFactory
    {
        public static GST_GSTR8_DALC Create(GSTApplicatationClass app) { return new GST_GSTR8_DALC(app); }
    }
}
