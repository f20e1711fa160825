using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server runs each call as its own unit of work, so a call cut off by a lost connection leaves nothing to roll back here.</summary>
    public static class db
    {
        public static void Rollback(GetRemotClassObject remoteClient)
        {
        }
    }
}
