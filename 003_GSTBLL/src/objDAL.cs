using GSTDALC;

namespace GSTBLL
{
    /// <summary>Ends a call of the report and e-way business classes on the server object.</summary>
    public static class objDAL
    {
        public static void DisposeConnection(GetRemotClassObject remoteClient) { DataBaseConnectionManager.CloseConnection(remoteClient); }
    }
}
