namespace GSTUtility
{
    /// <summary>The party levels the data layer compares GlobalPartyLevel (a PartyMasterLavel) with.</summary>
    public static class PartyLevel
    {
        public const PartyMasterLavel ALL = PartyMasterLavel.ALL;
        public const PartyMasterLavel BY_ASSESSEE = PartyMasterLavel.BY_ASSESSEE;
        public const PartyMasterLavel BY_PREMISE = PartyMasterLavel.BY_PREMISE;
        public const PartyMasterLavel Assessee = PartyMasterLavel.Assessee;
        public const PartyMasterLavel Assesse = PartyMasterLavel.Assesse;
        public const PartyMasterLavel ASSESSEELEVEL = PartyMasterLavel.ASSESSEELEVEL;
        public const PartyMasterLavel Premise = PartyMasterLavel.Premise;
        public const PartyMasterLavel State = PartyMasterLavel.State;
        public const PartyMasterLavel State_Level = PartyMasterLavel.State_Level;
        public const PartyMasterLavel Central_Level = PartyMasterLavel.Central_Level;
        public const PartyMasterLavel LOCALPARTY = PartyMasterLavel.LOCALPARTY;
    }
}
