using GSTDALC;

namespace Support
{
    /// <summary>A new GST_2PurchaseRegister_Rep_DALC on the caller's application object (its company database).</summary>
    public static class PurchaseContextResolver
    {
        public static GST_2PurchaseRegister_Rep_DALC Create(GSTApplicatationClass app) { return new GST_2PurchaseRegister_Rep_DALC(app); }
    }
}
