namespace Support
{
    /// <summary>A property or column name as MySqlDatabaseSetup compares it: trimmed, null read as empty.</summary>
    public static class PropertyNameReader
    {
        public static string Read(string name)
        {
            return name == null ? string.Empty : name.Trim();
        }
    }
}
