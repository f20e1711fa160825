namespace GSTUtility
{
    /// <summary>The database kind a helper builds statements for.</summary>
    public enum DataType
    {
        Sql = 1,
        MySql = 2
    }
}
