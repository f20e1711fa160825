namespace GSTUtility
{
    /// <summary>Which master data set a company uses.</summary>
    public enum GSTMasterDataType
    {
        Training = 1,
        Testing
    }
}
