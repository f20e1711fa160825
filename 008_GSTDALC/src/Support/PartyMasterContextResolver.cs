using GSTDALC;

namespace Support
{
    /// <summary>A new PartyMaster_DALC on the caller's application object (its company database).</summary>
    public static class PartyMasterContextResolver
    {
        public static PartyMaster_DALC Create(GSTApplicatationClass app) { return new PartyMaster_DALC(app); }
    }
}
