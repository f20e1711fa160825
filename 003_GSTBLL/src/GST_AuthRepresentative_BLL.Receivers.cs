/*
 * Keeps one instance of a call class that forwards the authorised representative inserts, reads
 * and deletes of GST_AuthRepresentative_BLL to the remote client. The call class has no fields, so
 * the single readonly instance carries nothing between calls. Reads and deletes key on assessee id
 * and premise id as double values, passed through unchanged.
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
    /// <summary>The server receivers of GST_AuthRepresentative_BLL, joined to the server object's members.</summary>
    public partial class GST_AuthRepresentative_BLL
    {
        /// <summary>
        /// Created with the BLL object and, being readonly, never reassigned.
        /// </summary>
        readonly ObjDACGST_AuthRepresentativeCalls objDACGST_AuthRepresentative = new ObjDACGST_AuthRepresentativeCalls();

        sealed class ObjDACGST_AuthRepresentativeCalls
        {
            public bool InsertGST_AuthRepresentative(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AuthRepresentative_DALC_InsertGST_AuthRepresentative(bData, ref webexception);
            }
            public DataSet GetDataGST_AuthRepresntative(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AuthRepresentative_DALC_GetDataGST_AuthRepresentativeList(Assesseeid, PremiseId, ref webexception);
            }
            /// <summary>
            /// No representative id is taken, so the delete reaches only as far as the remote
            /// member scopes the assessee and premise pair.
            /// </summary>
            public bool DeleteGST_AuthRepresentative(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AuthRepresentative_DALC_DeleteByAsseseeIdPremiseId(Assesseeid, PremiseId, ref webexception);
            }
        }
    }
}
