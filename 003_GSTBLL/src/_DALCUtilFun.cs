using GSTDALC;

namespace GSTBLL
{
    /// <summary>The connection idioms of the report business classes: select the client database on the server object, and end the call.</summary>
    public static class _DALCUtilFun
    {
        public static bool CheckConnectionFlag(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
        public static void CloseConnection(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
    }
}
