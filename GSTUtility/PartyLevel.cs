namespace GSTUtility
{
    /// <summary>
    /// The party levels the data layer compares GlobalPartyLevel (a PartyMasterLavel) with: ALL is no
    /// level (every party), the assessee names are the company level, the premise names the company
    /// unit, the state and local-party names the branch.
    /// </summary>
    public static class PartyLevel
    {
        public const PartyMasterLavel ALL = PartyMasterLavel.None;
        public const PartyMasterLavel BY_ASSESSEE = PartyMasterLavel.Company;
        public const PartyMasterLavel BY_PREMISE = PartyMasterLavel.CompanyUnit;
        public const PartyMasterLavel Assessee = PartyMasterLavel.Company;
        public const PartyMasterLavel Assesse = PartyMasterLavel.Company;
        public const PartyMasterLavel ASSESSEELEVEL = PartyMasterLavel.Company;
        public const PartyMasterLavel Premise = PartyMasterLavel.CompanyUnit;
        public const PartyMasterLavel State = PartyMasterLavel.BRANCH;
        public const PartyMasterLavel State_Level = PartyMasterLavel.State_Level;
        public const PartyMasterLavel Central_Level = PartyMasterLavel.Central_Level;
        public const PartyMasterLavel LOCALPARTY = PartyMasterLavel.BRANCH;
    }
}
