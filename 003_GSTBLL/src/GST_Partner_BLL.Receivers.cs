/*
 * Forwards the partner work of GST_Partner_BLL to the remote object. It inserts a serialized
 * partner, deletes by assessee and premise or by those plus a KMP id, and lists partners for an
 * assessee and premise. The caller's exception object goes to the server by reference without
 * conversion.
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
    /// <summary>The server receivers of GST_Partner_BLL, joined to the server object's members.</summary>
    public partial class GST_Partner_BLL
    {
        static class GST_Partner_DALC
        {
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_Partner_DALC_InsertGST_Partner(bData, ref webexception);
            }
            /// <summary>
            /// Sends only the assessee and premise ids; DeleteByAsseseeIdPremiseIdKMPId adds a KMP
            /// id as a third key.
            /// </summary>
            public static bool DeleteByAsseseeIdPremiseId(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_Partner_DALC_DeleteByAsseseeIdPremiseId(Assesseeid, PremiseId, ref webexception);
            }
            /// <summary>
            /// The KMP id, like the other keys, is passed as a double.
            /// </summary>
            public static bool DeleteByAsseseeIdPremiseIdKMPId(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, double KMPId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_Partner_DALC_DeleteByAsseseeIdPremiseIdKMPId(Assesseeid, PremiseId, KMPId, ref webexception);
            }
            public static DataSet GetGSTPartnerList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
            {
                return remoteClient.GST_Partner_DALC_GetDataGST_PartnerList(AssesseeId, PremiseId, ref webexception);
            }
        }
    }
}
