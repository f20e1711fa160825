namespace PLHelper
{
    /// <summary>
    /// The connection helper GST_Annexure_DALC takes its Oracle-path database helper from: the
    /// program's SQL/Oracle helper (clsDatabaseUtil) for the named database.
    /// </summary>
    internal static class DBConnection
    {
        public static GSTDALC.clsDatabaseUtil InitOracle(string databaseName)
        {
            return new GSTDALC.clsDatabaseUtil(databaseName);
        }
    }
}
