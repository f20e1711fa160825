/*
 * Routes file-token inserts, updates and token or month-data queries to the remote client without
 * any processing of its own. Every method assigns a new BrasatiaException to its out parameter
 * before the call and then passes that same variable by reference. The remote method can therefore
 * fill or replace the object the caller finally receives. The remote result is returned as is.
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
    /// <summary>The server receivers of GST_FileToken_BLL, joined to the server object's members.</summary>
    public partial class GST_FileToken_BLL
    {
        /// <summary>
        /// All methods here keep the caller's arguments in their original order and add only the
        /// exception plumbing.
        /// </summary>
        static class GST_FileToken_DALC
        {
            /// <summary>
            /// The out parameter must be assigned before it can be passed by ref, which is why the
            /// new instance comes first.
            /// </summary>
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_FileToken_DALC_Insert(bData, ref webexception);
            }
            /// <summary>
            /// Same shape as Insert but targets the remote update call, so the caller chooses
            /// insert or update by which method it invokes.
            /// </summary>
            public static bool Update(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_FileToken_DALC_Update(bData, ref webexception);
            }
            /// <summary>
            /// Overload without a form type. It maps to the plain remote month query.
            /// </summary>
            public static DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_FileToken_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
            }
            /// <summary>
            /// Adding FormType sends the call to the ByFormType remote method, so overload
            /// resolution on the argument count picks the server query.
            /// </summary>
            public static DataSet GetCurrentMonthData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, int FormType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_FileToken_DALC_GetCurrentMonthDataByFormType(AssesseeId, PremiseId, Fyear, Monthid, FormType, ref webexception);
            }
            /// <summary>
            /// Besides the period, the ReturnType and ReturnModule enum values go to the remote
            /// lookup unchanged.
            /// </summary>
            public static DataSet GetToken(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_FileToken_DALC_GetToken(AssesseeId, PremiseId, Fyear, Monthid, obj_ReturnType, obj_ReturnModule, ref webexception);
            }
            /// <summary>
            /// Takes the same arguments as GetToken but calls the separate GetToken1 remote method,
            /// so the two cannot be swapped without changing which server query runs.
            /// </summary>
            public static DataSet GetToken1(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_FileToken_DALC_GetToken1(AssesseeId, PremiseId, Fyear, Monthid, obj_ReturnType, obj_ReturnModule, ref webexception);
            }
            /// <summary>
            /// Annual lookup: there is no Monthid and no ReturnModule, only the year and
            /// ReturnType.
            /// </summary>
            public static DataSet GetTokenAnnual(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, GSTUtility.ReturnType obj_ReturnType, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_FileToken_DALC_GetTokenAnnual(AssesseeId, PremiseId, Fyear, obj_ReturnType, ref webexception);
            }
        }
    }
}
