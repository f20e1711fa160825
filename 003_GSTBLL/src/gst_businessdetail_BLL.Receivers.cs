/*
 * The business class holds one ObjDACBussiness_detailsCalls. Each of its three members passes the
 * caller's arguments and a new carrier to one server member and returns that member's answer. The
 * three are a save of the serialized rows, a read and a delete; the read and the delete are both
 * keyed by assessee and premise as doubles.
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
    /// <summary>The server receivers of gst_businessdetail_BLL, joined to the server object's members.</summary>
    public partial class gst_businessdetail_BLL
    {
        /// <summary>
        /// The calls object has no fields, so sharing this one instance across the class's calls
        /// carries nothing from one call to the next.
        /// </summary>
        readonly ObjDACBussiness_detailsCalls objDACBussiness_details = new ObjDACBussiness_detailsCalls();

        sealed class ObjDACBussiness_detailsCalls
        {
            public bool InsertBussiness_details(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_bussinessdetail_DALC_InsertHSNdatalist(bData, ref webexception);
            }
            public DataSet GetBussiness_details(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.Gst_bussinessdetail_GetDatabussinessdetaillist(Assesseeid, PremiseId, ref webexception);
            }
            /// <summary>
            /// Deletes by assessee and premise only; no narrower key is passed.
            /// </summary>
            public bool DeleteBusinessDetails(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.BusinessDetails_DALC_DeleteBusinessDetails(Assesseeid, PremiseId, ref webexception);
            }
        }
    }
}
