namespace GSTUtilities
{
    /// <summary>
    /// The assessee-database switch GST_Annexure_DALC calls before it points its connection at an
    /// assessee's database: true when that database exists on the server in use.
    /// </summary>
    internal static class Functions
    {
        public static bool GoToAssessee(string databaseName)
        {
            return GSTDALC.GSTApplicatationClass.CheckDatabase(databaseName);
        }

        public static bool gotoassessee(string databaseName)
        {
            return GoToAssessee(databaseName);
        }
    }
}
