namespace GSTUtility
{
    /// <summary>
    /// How party masters are kept; read as a number from Config\PartySetting.xml (MasterType)
    /// and held by the data layer as ApplicationRegistration_DALC.GlobalPartyMasterType.
    /// </summary>
    public enum PartyMasterType
    {
        None = 0,
        ANNUALTURNOVER,
        ASSESSEE,
        AUTHENTICATED,
        Assessee,
        AssesseeMaster,
        B2BTransaction,
        BuiltIn,
        BuyerMaster,
        CMP,
        CUSTOMER,
        Developement,
        Division,
        GST,
        General,
        GlobalDatabase,
        Incremental,
        Initial,
        IsSpring,
        Levy_Authority_Level1,
        Local,
        LocalPartyMaster,
        MSD,
        NORMAL,
        PartyMapping,
        PartyMaster,
        RETAILCOMPANY,
        RealType,
        Regular,
        STATE,
        Sales,
        Seller,
        TaxPayer,
        Tax_Payer,
        Tax_Professional,
        Temporary,
        Unregistered,
        GSTIN,
        LevelUnit,
        AllCategory,
        MasterB,
        FirmWise,
        ERP,
        SINGLE_DATABASE,
        Standard
    }
}
