/*
 * Supplies GST_KMP_BLL with fresh entity objects from three small factories and forwards KMP data
 * calls to the remote object through ObjKMPDLC. Each ObjKMPDLC method starts its out exception
 * with a new object, passes it to the server by reference and returns the server's result
 * unchanged. A failed call therefore shows up to the caller through that object or through a
 * thrown exception.
 */
using System;
using System.Collections;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers and entity makers of GST_KMP_BLL, joined to the server object's members.</summary>
    public partial class GST_KMP_BLL
    {
        /// <summary>
        /// Each factory returns a new instance per call, so an entity built for one record is never
        /// shared with another.
        /// </summary>
        static class KmpFactory
        {
            public static GST_KMP Create_KMP() { return new GST_KMP(); }
        }
        static class AuthorisedSignatoryFactory
        {
            public static GST_AuthorisedSignatory CreateAuthrisedsignatory() { return new GST_AuthorisedSignatory(); }
        }
        static class ObjPartner
        {
            public static GST_Partner CreatePartner() { return new GST_Partner(); }
        }
        static class ObjKMPDLC
        {
            /// <summary>
            /// The out parameter must be assigned before it can be passed by ref, which is why the
            /// new exception object is created first.
            /// </summary>
            public static bool SaveKMPRegisterDetail(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_KMP_DALC_InsertGST_KMP(bData, ref webexception);
            }
            public static DataSet GetKMPData(GetRemotClassObject remoteClient, long KMPId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_KMP_DALC_GetDataGST_KMPById(KMPId, ref webexception);
            }
            /// <summary>
            /// Takes the assessee id as a double, while GetKMPData takes a long KMPId; the two
            /// lookups use different ids as their key.
            /// </summary>
            public static DataSet GetKMPData_byAssesseeId(GetRemotClassObject remoteClient, double AssesseeId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_KMP_DALC_GetDataGST_KMPListByAssesseeId(AssesseeId, ref webexception);
            }
            public static DataSet GetKMPData_KMPList(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_KMP_DALC_GetDataGST_KMPList(ref webexception);
            }
            /// <summary>
            /// DelFlag is passed to the server as an int; this method does not limit it to any
            /// range.
            /// </summary>
            public static bool UpdateKMPDelFlag(GetRemotClassObject remoteClient, long KMPId, int DelFlag, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_KMP_DALC_UpdateDelFlag(KMPId, DelFlag, ref webexception);
            }
            public static bool IsPanExist(GetRemotClassObject remoteClient, double AssesseeId, string PAN, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_KMP_DALC_IsPANExist(AssesseeId, PAN, ref webexception);
            }
        }
    }
}
