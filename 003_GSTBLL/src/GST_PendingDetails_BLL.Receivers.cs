using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_PendingDetails_BLL, joined to the server object's members.</summary>
    public partial class GST_PendingDetails_BLL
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
        }
        static class GST_PendingDetails_DALC
        {
            public static DataSet get_PendingDetailsData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, fyear, MonthId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetPendingDetailsData", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
            public static void delete_DetailsData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, fyear, MonthId, webexception };
                RemoteByName.Call<object>(remoteClient, "DALC_DeletePendingDetailsData", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
            }
        }
        static class GST_PendingDetailsFile_DALC
        {
            public static DataSet check_PendingDetailsData(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { AssesseeId, PremiseId, fyear, MonthId, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_ChkPendingDetailsData", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
        }
    }
}
