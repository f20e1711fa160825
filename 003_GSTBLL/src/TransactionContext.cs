using GSTDALC;

namespace GSTBLL
{
    /// <summary>Ends the unit of work of a remote call; the server commits within each call.</summary>
    public static class TransactionContext
    {
        public static void Evaluate(GetRemotClassObject remoteClient)
        {
            remoteClient.CommitTransaction();
        }
    }
}
