namespace GSTUtility
{
    /// <summary>
    /// The level party masters are kept at; read as a number from Config\PartySetting.xml (MasterLavel:
    /// 0 None, 1 Company, 2 CompanyUnit, 3 BRANCH) and held by the data layer as
    /// ApplicationRegistration_DALC.GlobalPartyLevel, which the files also compare with the levels
    /// they name through PartyLevel and ApplicationPartyLevel.
    /// </summary>
    public enum PartyMasterLavel
    {
        None = 0,
        Company = 1,
        CompanyUnit = 2,
        BRANCH = 3,
        ALL = 10,
        BY_ASSESSEE = 11,
        BY_PREMISE = 12,
        Assessee = 13,
        Assesse = 14,
        ASSESSEELEVEL = 15,
        Premise = 16,
        State = 17,
        State_Level = 18,
        Central_Level = 19,
        LOCALPARTY = 20,
        GSTADDMASTERDATA = 21,
        ADDNEWCOMPANYHEADOFFICE = 22,
        SEZGST = 23,
        SEZIMPG = 24
    }
}
