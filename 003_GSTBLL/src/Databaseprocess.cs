using GSTDALC;

namespace GSTBLL
{
    /// <summary>
    /// Selects the client database on the server before a call and ends the application when the
    /// user gives up on a lost server. The server commits within each call.
    /// </summary>
    public static class Databaseprocess
    {
        public static bool checktransactionDB(GetRemotClassObject remoteClient, string dbName)
        {
            return remoteClient.SelectDatabase(dbName);
        }

        public static void commitAllDB(GetRemotClassObject remoteClient)
        {
            remoteClient.CommitTransaction();
        }

        public static void ShowTransactionBll(bll_UtilFunction owner)
        {
            owner.ExitApplication();
        }
    }
}
