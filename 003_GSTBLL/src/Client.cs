using GSTDALC;

namespace GSTBLL
{
    /// <summary>Ends a call of the purchase note registers on the server object.</summary>
    public static class Client
    {
        public static void CloseConnection(GetRemotClassObject remoteClient) { DataBaseConnectionManager.CloseConnection(remoteClient); }
    }
}
