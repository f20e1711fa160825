using GSTDALC;

namespace GSTBLL
{
    /// <summary>Selects the client database on the server before a call.</summary>
    public static class DBConnection
    {
        public static bool CheckConnection(GetRemotClassObject remoteClient, string dbName)
        {
            return remoteClient.SelectDatabase(dbName);
        }
    }
}
