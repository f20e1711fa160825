using GSTDALC;

namespace GSTBLL
{
    /// <summary>Selects the client database on the server before a call, and ends the call after it.</summary>
    public static class DALCConnection
    {
        public static bool ConnectionStatus(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
        public static void CloseConnection(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
    }
}
