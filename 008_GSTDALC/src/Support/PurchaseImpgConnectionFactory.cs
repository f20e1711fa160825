using GSTDALC;

namespace Support
{
    /// <summary>A new GST_PurchaseIMPG2B_DALC on the caller's application object (its company database).</summary>
    public static class PurchaseImpgConnectionFactory
    {
        public static GST_PurchaseIMPG2B_DALC Create(GSTApplicatationClass app) { return new GST_PurchaseIMPG2B_DALC(app); }
    }
}
