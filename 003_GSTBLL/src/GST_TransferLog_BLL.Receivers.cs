/*
 * Relays transfer-log inserts, updates and the log read from GST_TransferLog_BLL to the server
 * object. Each receiver fills a fresh BrasatiaException through ref and hands it back converted by
 * ExceptionCarrier.AsWebtel.
 */
using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server receiver of GST_TransferLog_BLL, joined to the server object's members.</summary>
    public partial class GST_TransferLog_BLL
    {
        static class objGST_TransferLog_DALC
        {
            public static bool InsertTransferLogMaster(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_TransferLog_DALC_InsertTransferLogMaster(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static bool UpdateTransferLogMaster(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_TransferLog_DALC_UpdateTransferLogMaster(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetTransferLogData(GetRemotClassObject remoteClient, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Takes no filter arguments, so which rows come back is left wholly to the server
                // member.
                DataSet result = remoteClient.DALC_GetTransferLogData(ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
