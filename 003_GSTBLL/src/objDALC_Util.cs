using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>Selects the client database on the server before a call, and ends the call after it.</summary>
    public static class objDALC_Util
    {
        public static bool ESTABLISH_CONN(GSTDALC.GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
        public static void END_CONN(GSTDALC.GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
    }
}
