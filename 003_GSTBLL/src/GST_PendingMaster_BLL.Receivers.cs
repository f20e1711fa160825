/*
 * Forwards the pending-master work of GST_PendingMaster_BLL to the remote object. It inserts a
 * serialized master, reads masters for an assessee, premise and financial year, and deletes one
 * master by id. The caller's exception object is passed by reference without conversion.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_PendingMaster_BLL, joined to the server object's members.</summary>
    public partial class GST_PendingMaster_BLL
    {
        static class GST_PendingMaster_DALC
        {
            public static bool InsertPendingMaster(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_PendingMaster_DALC_InsertPending(bData, ref webexception);
            }
            public static DataSet get_PendingMaster_Data(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int fyear, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.DALC_GetPendingMasterData(AssesseeId, PremiseId, fyear, ref webexception);
            }
            /// <summary>
            /// Returns nothing and uses MasterId alone as the delete key. Failures show only
            /// through webexception or a thrown exception.
            /// </summary>
            public static void delete_PendingMasterData(GetRemotClassObject remoteClient, double MasterId, ref BrasatiaException.BrasatiaException webexception)
            {
                remoteClient.DALC_DeletePendingMasterData(MasterId, ref webexception);
            }
        }
    }
}
