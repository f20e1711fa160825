namespace GSTUtility
{
    /// <summary>The server database kind, numbered as DatabaseType.</summary>
    public enum GSTDatabaseType
    {
        MYSQL = DatabaseType.MySql,
        ORACLE = DatabaseType.Oracle,
        MSSQL = DatabaseType.MsSql
    }
}
