namespace TBUtility.Tally
{
    /// <summary>
    /// Where the registers are read from: Tally over its XML port (the default, 0), a Tally export
    /// file, or a data set read from an account package such as Busy.
    /// </summary>
    public enum DataImportType
    {
        Import_Tally = 0,
        Import_Tally_File = 1,
        Import_Busy = 2
    }
}
