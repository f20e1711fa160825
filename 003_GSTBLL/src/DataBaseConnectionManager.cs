using GSTDALC;

namespace GSTBLL
{
    /// <summary>Selects the client database on the server before a call, and ends the call after it.</summary>
    public static class DataBaseConnectionManager
    {
        public static bool ConnectDataBase(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
        public static void CloseConnection(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
    }
}
