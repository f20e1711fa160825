using System;
using System.Collections;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers and entity makers of GST_loadandcheck_registration_BLL, joined to the server object's members.</summary>
    public partial class GST_loadandcheck_registration_BLL
    {
        static class ObjInstanceCreation
        {
            /// <summary>This business class holds no entity of its own, so there is nothing to set up.</summary>
            public static void LcregistrationEntityInstance(bll_UtilFunction owner, string text) { }
        }
        static class ObjloadCheck_registration_DB
        {
            public static DataSet GetData(GetRemotClassObject remoteClient, long GSTAsseessId, long GSTPremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.DALC_loadandcheck_registration_GetData(GSTAsseessId, GSTPremiseId, ref webexception);
            }
        }
    }
}
