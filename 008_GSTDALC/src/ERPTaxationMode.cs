namespace GSTDALC
{
    /// <summary>The taxation mode of the accounting data (ApplicationRegistration_DALC.ApplicationMode): domestic unless set otherwise.</summary>
    public enum ERPTaxationMode
    {
        DOMESTIC = 0,
        IMPORT = 1
    }
}
