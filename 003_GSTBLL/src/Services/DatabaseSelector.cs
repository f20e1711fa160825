/*
 * Wrappers that select the client database on the server object before a business call, each by
 * forwarding to RemoteConnection.SelectDatabase.
 */
using GSTDALC;
using GSTBLL;

namespace Services
{
    /// <summary>Selects the client database on the server object before a business call.</summary>
    public static class DatabaseSelector
    {
        /// <summary>
        /// All four wrappers give the same result: true once the name has been set on the server
        /// object, with a null name sent as empty.
        /// </summary>
        public static bool AttachClientDBToMainDBConnection(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
        public static bool GetDBConnection(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
        public static bool SelectDatabase(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
        public static bool OpenConnection(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
    }
}
