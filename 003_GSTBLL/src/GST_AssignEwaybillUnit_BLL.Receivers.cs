/*
 * Forwards the e-way bill unit assignments and lookups of GST_AssignEwaybillUnit_BLL to the remote
 * client. Insert sends a byte[] payload. The reads return a DataSet keyed by user id, and one
 * overload also keys by assessee and business vertical. Every method sets its out exception to a
 * new instance before the call, because the remote member takes it by ref.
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
    /// <summary>The server receivers of GST_AssignEwaybillUnit_BLL, joined to the server object's members.</summary>
    public partial class GST_AssignEwaybillUnit_BLL
    {
        static class Data_GST_AssignEwaybillUnit_ToUser
        {
            public static GST_AssignEwaybillUnit_ToUser IntializeCurrentRecord() { return new GST_AssignEwaybillUnit_ToUser(); }
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AssignEwaybillUnit_DALC_Insert(bData, ref webexception);
            }
            /// <summary>
            /// This is the one-key overload: only UserId goes to the server, and C# picks it over
            /// the three-key form by argument count.
            /// </summary>
            public static DataSet GetUnitList(GetRemotClassObject remoteClient, long UserId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AssignEwaybillUnit_DALC_GetUnitList(UserId, ref webexception);
            }
            public static DataSet GetUnitList(GetRemotClassObject remoteClient, long UserId, long assesseeId, long bussinessVerticalId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AssignEwaybillUnit_DALC_GetUnitList(UserId, assesseeId, bussinessVerticalId, ref webexception);
            }
            /// <summary>
            /// Goes to a different remote member (…AssignedUnit) than the GetUnitList overloads,
            /// even with the same UserId argument.
            /// </summary>
            public static DataSet GetAssignedDataByUserId(GetRemotClassObject remoteClient, long UserId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_AssignEwaybillUnit_DALC_AssignedUnit(UserId, ref webexception);
            }
        }
    }
}
