/*
 * Forwards the authorised signatory inserts, deletes and list reads of GST_AuthorisedSignatory_BLL
 * to the remote client, through one field-less call object held in a readonly field. Inserts send
 * a byte[] payload, and the other calls take assessee id and premise id as double. Each method
 * replaces its out exception with a new instance before the call, because the remote member needs
 * an assigned variable to take by ref.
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
    /// <summary>The server receivers of GST_AuthorisedSignatory_BLL, joined to the server object's members.</summary>
    public partial class GST_AuthorisedSignatory_BLL
    {
        readonly ObjDACGST_AuthorisedSignatoryCalls objDACGST_AuthorisedSignatory = new ObjDACGST_AuthorisedSignatoryCalls();

        sealed class ObjDACGST_AuthorisedSignatoryCalls
        {
            public bool Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AuthorisedSignatory_DALC_InsertGST_AuthorisedSignatory(bData, ref webexception);
            }
            /// <summary>
            /// Takes only the assessee and premise pair. DeleteByKMPId below also sends a KMPId, to
            /// a different remote member.
            /// </summary>
            public bool Delete(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AuthorisedSignatory_DALC_DeleteByAsseseeIdPremiseId(Assesseeid, PremiseId, ref webexception);
            }
            public bool DeleteByKMPId(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, double KMPId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AuthorisedSignatory_DALC_DeleteByAsseseeIdPremiseIdKMPId(Assesseeid, PremiseId, KMPId, ref webexception);
            }
            /// <summary>
            /// Returns the DataSet exactly as the remote member builds it; no rows are filtered
            /// here.
            /// </summary>
            public DataSet GetDataGST_AuthorisedSignatoryList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AuthorisedSignatory_DALC_GetDataGST_AuthorisedSignatoryList(AssesseeId, PremiseId, ref webexception);
            }
        }
    }
}
