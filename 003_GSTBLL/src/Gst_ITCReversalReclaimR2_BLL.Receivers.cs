/*
 * Forwards ITC reversal and reclaim saves and period lookups straight to the remote server object.
 * Each receiver creates the BrasatiaException before the call and passes that same object by ref.
 * Whatever the server records in it is therefore what the caller receives, with no conversion
 * step.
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
    /// <summary>The server receivers of GST_ITCReversalReclaimR2_BLL, joined to the server object's members.</summary>
    public partial class GST_ITCReversalReclaimR2_BLL
    {
        static class objITCReverseReversal_Information
        {
            public static bool InsertGSTR_ITCReverseReclaimR2(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ITCReversalReclaimR2_DALC_ITCReversalReclaimR2(bData, ref webexception);
            }
            /// <summary>
            /// Month comes before year in the argument list and is passed on in that order.
            /// </summary>
            public static DataSet GetITCReverseReclaimR2(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int MonthId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.DALC_GetITCReversalRclaimR2Data(AssesseeId, PremiseId, MonthId, Fyear, ref webexception);
            }
        }
    }
}
