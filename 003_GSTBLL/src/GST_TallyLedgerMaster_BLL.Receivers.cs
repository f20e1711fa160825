/*
 * Relays ledger-master inserts and the ledger list from GST_TallyLedgerMaster_BLL to the server
 * object. The server members take a WebtelException themselves, so each receiver assigns a fresh
 * one to its out parameter and passes that same variable by ref, with no conversion.
 */
using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server receiver of GST_TallyLedgerMaster_BLL, joined to the server object's members.</summary>
    public partial class GST_TallyLedgerMaster_BLL
    {
        static class obGST_TallyLedgerMaster_DALC
        {
            public static bool Insert_LedgerMaster(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.gst_TallyLedgerMaster_DALC_Insert(bData, ref webexception);
            }
            public static DataSet GetLedgerListData(GetRemotClassObject remoteClient, out WebtelException.WebtelException webexception)
            {
                webexception = new WebtelException.WebtelException();
                return remoteClient.gst_TallyLedgerMaster_DALC_GetDatagst_TallyLedgerMasterList(ref webexception);
            }
        }
    }
}
