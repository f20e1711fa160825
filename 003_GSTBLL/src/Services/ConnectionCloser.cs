using GSTDALC;
using GSTBLL;

namespace Services
{
    /// <summary>Ends a business call; the server opens and closes its connection within each call.</summary>
    public static class ConnectionCloser
    {
        public static void DetachClientDBFromAttachedConn(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
        public static void CloseConnection(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
        public static void ClearNodeReference(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
        public static void DBConnectionClose(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
    }
}
