/*
 * Forwards the pending-detail work of GST_PendingDetails_BLL to the remote object through three
 * nested helpers. One inserts a serialized pending master, one reads or deletes details for a
 * month, and one checks details for a month. Each passes the caller's exception object by
 * reference without conversion.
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
    /// <summary>The server receivers of GST_PendingDetails_BLL, joined to the server object's members.</summary>
    public partial class GST_PendingDetails_BLL
    {
        /// <summary>
        /// This class is separate from the same-named class nested in GST_PendingMaster_BLL, though
        /// both call the same server insert member.
        /// </summary>
        static class GST_PendingMaster_DALC
        {
            public static bool InsertPendingMaster(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_PendingMaster_DALC_InsertPending(bData, ref webexception);
            }
        }
        static class GST_PendingDetails_DALC
        {
            public static DataSet get_PendingDetailsData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.DALC_GetPendingDetailsData(AssesseeId, PremiseId, fyear, MonthId, ref webexception);
            }
            /// <summary>
            /// Returns nothing, so the caller learns of a failure only through webexception or a
            /// thrown exception.
            /// </summary>
            public static void delete_DetailsData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                remoteClient.DALC_DeletePendingDetailsData(AssesseeId, PremiseId, fyear, MonthId, ref webexception);
            }
        }
        static class GST_PendingDetailsFile_DALC
        {
            /// <summary>
            /// Takes the same four keys as get_PendingDetailsData.
            /// </summary>
            public static DataSet check_PendingDetailsData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.DALC_ChkPendingDetailsData(AssesseeId, PremiseId, fyear, MonthId, ref webexception);
            }
        }
    }
}
