using GSTDALC;

namespace GSTBLL
{
    /// <summary>The connection idioms of the master business classes: select the client database on the server object, and end the call.</summary>
    public static class ObjCommonDb2
    {
        public static bool ConnectingClientDatabase(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
        public static void CloseConnection(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
    }
}
