namespace GSTEntity
{
    /// <summary>Enumerations the data layer names through GSTEnum.</summary>
    public static class GSTEnum
    {
        /// <summary>The server's database, numbered as GSTUtility.DatabaseType (1 SQL Server, 2 MySQL).</summary>
        public enum DatabaseType
        {
            MsSql = 1,
            MySql = 2
        }
    }
}
