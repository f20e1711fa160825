namespace GSTUtility
{
    /// <summary>DatabaseType's values under the names some data-layer files compare the server's database type with.</summary>
    public static class DataType
    {
        public const DatabaseType Sql = DatabaseType.MsSql;
        public const DatabaseType MySql = DatabaseType.MySql;
    }
}
