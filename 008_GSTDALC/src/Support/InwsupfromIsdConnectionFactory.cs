using GSTDALC;

namespace Support
{
    /// <summary>A new InwsupfromISD_DALC on the caller's application object (its company database).</summary>
    public static class InwsupfromIsdConnectionFactory
    {
        public static InwsupfromISD_DALC Create(GSTApplicatationClass app) { return new InwsupfromISD_DALC(app); }
    }
}
