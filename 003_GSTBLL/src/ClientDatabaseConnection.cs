using GSTDALC;

namespace GSTBLL
{
    /// <summary>The connection idioms of the series-master and sale-register business classes: select the client database on the server object, and end the call.</summary>
    public static class ClientDatabaseConnection
    {
        public static bool RegisterConnection(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
        public static void UnregisterConnection(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
    }
}
