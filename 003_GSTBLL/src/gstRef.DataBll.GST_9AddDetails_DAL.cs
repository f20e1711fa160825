/*
 * Each member wraps one GST_9AddDetails_DALC member of the server object. It makes a fresh
 * BrasatiaException carrier, hands it to the server by ref with the caller's arguments unchanged,
 * and returns the server's answer, so the caller reads the result first and then the carrier. The
 * table maker gives the business class an empty entity to fill before its rows are serialized for
 * InsertTransactionData. None of the members keeps state between calls.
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
    public static partial class gstRef
    {
        public static partial class DataBll
        {
            /// <summary>The server receiver GST_9AddDetails_DAL, joined to the server object's members.</summary>
            public static class GST_9AddDetails_DAL
            {
                /// <summary>
                /// Returns a new, empty entity on every call, so two forms never share one
                /// instance.
                /// </summary>
                public static GSTEntity.GST_9AddDetails GST_9AddDetailsTable()
                {
                    return new GSTEntity.GST_9AddDetails();
                }
                public static bool InsertTransactionData(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
                {
                    // The carrier is set before the server call, so the out parameter always holds
                    // a new object rather than one left from an earlier call.
                    webexception = new BrasatiaException.BrasatiaException();
                    return remoteClient.GST_9AddDetails_DALC_Insert(bData, ref webexception);
                }
                public static DataSet GetData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    return remoteClient.GST_9AddDetails_DALC_GetData(AssesseeId, PremiseId, Fyear, ref webexception);
                }
                /// <summary>
                /// Works like GetData, with the return type and module passed through to the server
                /// member as well.
                /// </summary>
                public static DataSet GetDataBySection(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, ReturnType objReturnType, ReturnModule objReturnModule, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    return remoteClient.GST_9AddDetails_DALC_GetDataBySection(AssesseeId, PremiseId, Fyear, objReturnType, objReturnModule, ref webexception);
                }
                /// <summary>
                /// The path and the bytes go to the server member unchanged, and the bool is its
                /// answer.
                /// </summary>
                public static bool WriteFile(GetRemotClassObject remoteClient, string FilePath, byte[] FileContent, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    return remoteClient.GST_9AddDetails_DALC_WriteFile(FilePath, FileContent, ref webexception);
                }
                /// <summary>
                /// Returns whatever bytes the server member gives back for the path.
                /// </summary>
                public static byte[] ReadFile(GetRemotClassObject remoteClient, string FilePath, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    return remoteClient.GST_9AddDetails_DALC_ReadFile(FilePath, ref webexception);
                }
                /// <summary>
                /// The bool is the server member's answer for removing that path.
                /// </summary>
                public static bool RemoveFile(GetRemotClassObject remoteClient, string FilePath, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    return remoteClient.GST_9AddDetails_DALC_RemoveFile(FilePath, ref webexception);
                }
            }
        }
    }
}
