/*
 * Three static classes give gst_jobwork_to_mfgmaster_BLL its entity and its server calls. One
 * makes an empty gst_jobwork_to_mfgmaster, one saves serialized rows and reads a period, and one
 * deletes listed invoices. Each server call gets a new carrier by ref, which comes back to the
 * caller through an out parameter next to the server's answer.
 */
using System;
using System.Collections;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers and entity makers of gst_jobwork_to_mfgmaster_BLL, joined to the server object's members.</summary>
    public partial class gst_jobwork_to_mfgmaster_BLL
    {
        static class ObjEGJ_to_mfgmasterDLC
        {
            public static gst_jobwork_to_mfgmaster Create_EGJ_to_mfgmaster() { return new gst_jobwork_to_mfgmaster(); }
        }
        static class ObjJW_to_MfgDLC
        {
            public static bool SaveDataToJW_to_Mfg(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.gst_jobwork_to_mfgmaster_DALC_Insertgst_jobwork_to_mfgmaster(bData, ref webexception);
            }
            /// <summary>
            /// Newold and ITC04FillingPrd are passed unchanged after MonthId. All four period
            /// values are int, so their order must match the server member's.
            /// </summary>
            public static DataSet GetJWToMfgData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, int Newold, int ITC04FillingPrd, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.gst_jobwork_to_mfgmaster_DALC_GetDatagst_jobwork_to_mfgmaster(AssesseeId, PremiseId, Fyear, MonthId, Newold, ITC04FillingPrd, ref webexception);
            }
        }
        static class ObjJWToMfg_DeleteDLC
        {
            /// <summary>
            /// The invoice ids go over in the ArrayList as given; the list is neither checked nor
            /// copied here.
            /// </summary>
            public static bool DeleteEntry(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList LstInvoiceId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.gst_jobwork_to_mfgmaster_DALC_DeleteJobWorkToMfg(AssesseeId, PremiseId, Fyear, MonthId, LstInvoiceId, ref webexception);
            }
        }
    }
}
