using GSTDALC;

namespace GSTBLL
{
    /// <summary>Selects the client database on the server before a call, and ends the call after it.</summary>
    public static class DataBase
    {
        public static bool SetConnection(GetRemotClassObject remoteClient, string dbName)
        {
            return remoteClient.SelectDatabase(dbName);
        }

        public static void ReleaseConnection(GetRemotClassObject remoteClient)
        {
            remoteClient.CloseConnection();
        }
    }
}
