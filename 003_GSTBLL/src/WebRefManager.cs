using GSTDALC;

namespace GSTBLL
{
    /// <summary>Ends a business call; the server opens and closes its connection within each call.</summary>
    public static class WebRefManager
    {
        public static void DisposeWebRef(GetRemotClassObject remoteClient)
        {
            remoteClient.CloseConnection();
        }
    }
}
