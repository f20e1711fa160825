/*
 * Passes the login data read and the login insert to the server object, and lets a row take an
 * entity as its parent. Each server call gets a newly made error carrier that the server member
 * can fill by ref and that reaches the caller through out.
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
    /// <summary>The server receivers of GST_UserLogin_BLL, joined to the server object's members.</summary>
    public partial class GST_UserLogin_BLL
    {
        static class GST_UserLogin_DAL
        {
            public static void AddDataEntGST_UserLogin(EntityPChild row, object entity) { row.AddParent(entity); }
            public static DataSet GetData(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_UserLogin_DALC_GetData(ref webexception);
            }
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_UserLogin_DALC_Insert(bData, ref webexception);
            }
        }
    }
}
