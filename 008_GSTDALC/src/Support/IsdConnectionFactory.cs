using GSTDALC;

namespace Support
{
    /// <summary>A new GST_ISDCredit_DALC on the caller's application object (its company database).</summary>
    public static class IsdConnectionFactory
    {
        public static GST_ISDCredit_DALC Create(GSTApplicatationClass app) { return new GST_ISDCredit_DALC(app); }
    }
}
