using GSTDALC;

namespace Support
{
    /// <summary>A new GST_DebitCreditNoteMasterEinv_DALC on the caller's application object (its company database).</summary>
    public static class DebitCreditConnectionFactory
    {
        public static GST_DebitCreditNoteMasterEinv_DALC Create(GSTApplicatationClass app) { return new GST_DebitCreditNoteMasterEinv_DALC(app); }
    }
}
