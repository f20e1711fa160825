using GSTDALC;

namespace GSTBLL
{
    /// <summary>The connection idioms of the party master business class: select the client database on the server object, and end the call.</summary>
    public static class gstBLLUtil
    {
        public static bool CheckDBName(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
        public static void DisposeDataBase(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
    }
}
