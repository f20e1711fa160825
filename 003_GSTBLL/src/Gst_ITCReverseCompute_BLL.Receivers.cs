/*
 * Forwards ITC reverse-compute saves, updates and period lookups to the remote server object
 * through two nested receiver classes, one for writes and one for reads. Every receiver creates
 * its BrasatiaException first and passes it by ref, so the server's error details land in the
 * object the caller gets back. Insert and update take the rows already serialized to byte[].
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
    /// <summary>The server receivers of GST_ITCReverseCompute_BLL, joined to the server object's members.</summary>
    public partial class GST_ITCReverseCompute_BLL
    {
        static class objGSTITCREVERSECOMPUTE
        {
            public static bool InsertGST_ITCReverseCompute(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ITCReverseCompute_DALC_Insert(bData, ref webexception);
            }
            public static bool UpdateGST_ITCReverseCompute(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ITCReverseCompute_DALC_Update(bData, ref webexception);
            }
        }
        static class objITCReverseCompute
        {
            /// <summary>
            /// Year comes before month here, unlike the ITC reversal-reclaim lookup, and the server
            /// member receives them in this order.
            /// </summary>
            public static DataSet GetGST_ITCReverseCompute(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_ITCReverseCompute_DALC_GetITCReverseCompute(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
            }
        }
    }
}
