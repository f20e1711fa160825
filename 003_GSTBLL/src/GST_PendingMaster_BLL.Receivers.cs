using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_PendingMaster_BLL, joined to the server object's members.</summary>
    public partial class GST_PendingMaster_BLL
    {
        static class GST_PendingMaster_DALC
        {
            public static bool InsertPendingMaster(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_PendingMaster_DALC_InsertPending", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static DataSet get_PendingMaster_Data(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int fyear, ref BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, fyear, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetPendingMasterData", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
            public static void delete_PendingMasterData(GetRemotClassObject remoteClient, double MasterId, ref BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { MasterId, webexception };
                RemoteByName.Call<object>(remoteClient, "DALC_DeletePendingMasterData", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
            }
        }
    }
}
