/*
 * Wraps the server object's API authentication members: Insert sends a serialised record, and
 * GetData_API_Authentication reads by assessee, premise, GSTIN and user id. Each call hands a new
 * BrasatiaException to the server by ref and returns it through out, while IntializeCurrentRecord
 * just returns a new empty entity.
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
    /// <summary>The server receivers of GST_API_Authentication_BLL, joined to the server object's members.</summary>
    public partial class GST_API_Authentication_BLL
    {
        static class Data_GST_API_Authentication
        {
            public static GST_API_Authentication IntializeCurrentRecord() { return new GST_API_Authentication(); }
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_API_Authentication_DALC_API_AuthenticationRegister(bData, ref webexception);
            }
            /// <summary>
            /// The GSTIN and UserID strings are forwarded as given, without checks.
            /// </summary>
            public static DataSet GetData_API_Authentication(GetRemotClassObject remoteClient, long AssesseeID, long PremiseID, string GSTIN, string UserID, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.DALC_GetData_API_Authentication(AssesseeID, PremiseID, GSTIN, UserID, ref webexception);
            }
        }
    }
}
