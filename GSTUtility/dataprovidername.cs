namespace GSTUtility
{
    /// <summary>The database provider a client's settings name.</summary>
    public enum dataprovidername
    {
        MSSQLconf = 1,
        MySQLconf = 2
    }
}
