using GSTDALC;

namespace GSTBLL
{
    /// <summary>Ends a call of the TDS, ledger and transfer-log business classes on the server object.</summary>
    public static class objClientService
    {
        public static void dispose(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
    }
}
