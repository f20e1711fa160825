using System.Windows.Forms;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The connection, carrier and dialog helpers of the GSTR-3B business class.</summary>
    public static class gst_UTillity
    {
        public static BrasatiaException.BrasatiaException initialiseWebException()
        {
            return new BrasatiaException.BrasatiaException();
        }

        public static bool ChangeDB(GetRemotClassObject remoteClient, string dbName)
        {
            return remoteClient.SelectDatabase(dbName);
        }

        public static void ClosingConnection(GetRemotClassObject remoteClient)
        {
            remoteClient.CloseConnection();
        }

        /// <summary>The server refused the connection: Retry tries again, Cancel gives up the call.</summary>
        public static DialogResult databaseconrefused(bll_UtilFunction owner)
        {
            return owner.ShowMessageSrvConn();
        }

        /// <summary>The retry loop itself decides whether the call runs again; nothing is left to do here.</summary>
        public static void processHandling(bll_UtilFunction owner)
        {
        }

        public static string gettingexceptionmessage(BrasatiaException.BrasatiaException carrier)
        {
            return carrier == null ? "" : carrier.Message;
        }

        public static void getMessageFromWebexception(ref BrasatiaException.BrasatiaException carrier, string message)
        {
            if (carrier == null)
                carrier = new BrasatiaException.BrasatiaException();
            carrier.Message = message;
        }
    }
}
