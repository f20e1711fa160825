using System;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The status text, retry limits and reconnection of LocalUpdate_BLL.</summary>
    public partial class LocalUpdate_BLL
    {
        /// <summary>The status text the server's update component leaves in the result carrier when a call ends well (GSTDALC ErrorUtility.SUCCESS_MESSAGE).</summary>
        const string SUCCESS_MESSAGE = "Success";
        const int RETRY_COUNT_ONE = 1;
        const int RETRY_COUNT_TEN = 10;
        /// <summary>150 seconds, in milliseconds (Thread.Sleep).</summary>
        const int TIMEOUT_150SEC = 150000;

        /// <summary>A package could not be fetched: take a new proxy of the server object and select the client database again.</summary>
        void CheckReconnection()
        {
            remoteClient = new GetRemotClassObject();
            remoteClient.SelectDatabase(ClientDBName);
        }
    }
}
