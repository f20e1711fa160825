using GSTDALC;

namespace GSTBLL
{
    /// <summary>Selects the client database on the server before a call, and ends the call's unit of work after it.</summary>
    public static class GST_InformationWindsor
    {
        public static bool GST_WebCnctn_WebConfigDB(GetRemotClassObject remoteClient, string dbName)
        {
            return remoteClient.SelectDatabase(dbName);
        }

        public static void GST_WebCnctn_WebConfigDB(GetRemotClassObject remoteClient)
        {
            remoteClient.CommitTransaction();
        }
    }
}
