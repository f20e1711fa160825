using GSTDALC;

namespace Support
{
    /// <summary>A new GST_EwayOutwardSupply_DALC on the caller's application object (its company database).</summary>
    public static class EwayConnectionFactory
    {
        public static GST_EwayOutwardSupply_DALC Create(GSTApplicatationClass app) { return new GST_EwayOutwardSupply_DALC(app); }
    }
}
