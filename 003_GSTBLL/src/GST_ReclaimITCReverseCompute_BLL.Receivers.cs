/*
 * Forwards ITC reclaim reverse-compute saves and reads from the business class to the remote
 * client. Insert and update both send a serialized byte[] and return the server's bool. Select
 * fetches one month's DataSet for an assessee and premise. Each member hands back the same
 * BrasatiaException object the server received by ref.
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
    /// <summary>The server receivers of GST_ReclaimITCReverseCompute_BLL, joined to the server object's members.</summary>
    public partial class GST_ReclaimITCReverseCompute_BLL
    {
        static class GST_ReclaimITCReverseCompute_DALC
        {
            public static bool GST_ReclaimITCReverseCompute_Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                // The out parameter is given a new instance so it is definitely assigned before
                // being passed by ref; whatever the server writes through ref goes straight into
                // the caller's variable.
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ReclaimITCReverseCompute_DALC_Insert(bData, ref webexception);
            }
            public static bool GST_ReclaimITCReverseCompute_Update(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                // Same pattern as the insert. Only the server member differs, and the bool is that
                // member's result with no further check here.
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ReclaimITCReverseCompute_DALC_Update(bData, ref webexception);
            }
            public static DataSet GST_ReclaimITCReverseCompute_Select(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                // Monthid is forwarded in the same position as the month argument of the other
                // readers, and the DataSet is returned as the server built it.
                return remoteClient.GST_ReclaimITCReverseCompute_DALC_GetReclaimITCReverseCompute(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
            }
        }
    }
}
