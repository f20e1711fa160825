using GSTDALC;

namespace Support
{
    /// <summary>A new GST_SaleRegisterMasterEinv_DALC on the caller's application object (its company database).</summary>
    public static class SaleRegisterEinvConnectionFactory
    {
        public static GST_SaleRegisterMasterEinv_DALC Create(GSTApplicatationClass app) { return new GST_SaleRegisterMasterEinv_DALC(app); }
    }
}
