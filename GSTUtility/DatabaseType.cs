namespace GSTUtility
{
    /// <summary>
    /// The database the server keeps its data in, numbered as Config\DatabaseConfig.xml writes
    /// it ("1" MsSql, "2" MySql) and as most data-layer files compare the cast value.
    /// The data-layer files name the same values in several spellings; those stand below as aliases.
    /// </summary>
    public enum DatabaseType
    {
        MsSql = 1,
        MySql = 2,
        Oracle = 3,
        MySQL = MySql,
        MYSQL = MySql,
        MY_SQL_DATABASE = MySql,
        M = MySql,
        MSSQL = MsSql,
        MS_SQL_SERVER = MsSql,
        MicrosoftSQLServer = MsSql,
        MSSQL2012 = MsSql,
        Oracle11g = Oracle,
        O = Oracle
    }
}
