namespace GSTUtility
{
    /// <summary>
    /// The level party masters are kept at; read as a number from Config\PartySetting.xml (MasterLavel:
    /// 0 None, 1 Company, 2 CompanyUnit, 3 BRANCH) and held by the data layer as
    /// ApplicationRegistration_DALC.GlobalPartyLevel, which the files also compare with the levels
    /// they name through PartyLevel (other names of these four levels) and ApplicationPartyLevel.
    /// </summary>
    public enum PartyMasterLavel
    {
        None = 0,
        Company = 1,
        CompanyUnit = 2,
        BRANCH = 3,
        State_Level = 18,
        Central_Level = 19,
        GSTADDMASTERDATA = 21,
        ADDNEWCOMPANYHEADOFFICE = 22,
        SEZGST = 23,
        SEZIMPG = 24
    }
}
