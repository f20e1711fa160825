/*
 * Three names for the same thing: each call builds a new PurchageRegisterMaster_DALC on the
 * caller's application object. Nothing is cached, so two calls never share an instance.
 */
using GSTDALC;

namespace Support
{
    /// <summary>A new PurchageRegisterMaster_DALC on the caller's application object (its company database).</summary>
    public static class Gstr2ConnectionFactory
    {
        public static PurchageRegisterMaster_DALC Create(GSTApplicatationClass app) { return new PurchageRegisterMaster_DALC(app); }
        public static PurchageRegisterMaster_DALC GetDALClass(GSTApplicatationClass app) { return new PurchageRegisterMaster_DALC(app); }
        public static PurchageRegisterMaster_DALC GetGSTApplication(GSTApplicatationClass app) { return new PurchageRegisterMaster_DALC(app); }
    }
}
