using GSTDALC;

namespace GSTBLL
{
    /// <summary>Selects the client database on the server object before a call of the report and e-way business classes.</summary>
    public static class f
    {
        public static bool ConnectDataBase(GetRemotClassObject remoteClient, string dbName) { return DataBaseConnectionManager.ConnectDataBase(remoteClient, dbName); }
    }
}
