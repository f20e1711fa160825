namespace GSTUtility
{
    /// <summary>The party-master steps the data layer compares GlobalPartyLevel (a PartyMasterLavel) with.</summary>
    public static class ApplicationPartyLevel
    {
        public const PartyMasterLavel GSTADDMASTERDATA = PartyMasterLavel.GSTADDMASTERDATA;
        public const PartyMasterLavel ADDNEWCOMPANYHEADOFFICE = PartyMasterLavel.ADDNEWCOMPANYHEADOFFICE;
    }
}
