/*
 * Passes the UQC mapping reads and the mapping insert straight to the server object, and lets a
 * row take an entity as its parent. Each server call gets a newly made error carrier through an
 * out parameter. Nothing is kept between calls, and the server object is handed in on every call.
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
    /// <summary>The server receivers of GST_UQCMapping_BLL, joined to the server object's members.</summary>
    public partial class GST_UQCMapping_BLL
    {
        static class GST_UQCMapping_DAL
        {
            public static DataSet GST_GetDataForUQCMapping(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                // An out parameter is unassigned on entry, and C# will not pass an unassigned
                // variable by ref, so a new carrier is made first. The server member can then fill
                // or replace it through the ref, and the caller's out variable ends up holding
                // that carrier.
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_UQCMapping_DALC_GetDataForUqcMapping(ref webexception);
            }
            public static DataSet GetGST_UQCMappingList(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_UQCMapping_DALC_GetUqcMappingList(ref webexception);
            }
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_UQCMapping_DALC_Insert(bData, ref webexception);
            }
        }
        static class DataEntGST_Selectd_UQCMapping_DAL
        {
            public static void AddDataEntGST_GetDataForUQCMapping(EntityPChild row, object entity) { row.AddParent(entity); }
        }
    }
}
