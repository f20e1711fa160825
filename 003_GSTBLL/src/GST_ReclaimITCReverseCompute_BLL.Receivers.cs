using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_ReclaimITCReverseCompute_BLL, joined to the server object's members.</summary>
    public partial class GST_ReclaimITCReverseCompute_BLL
    {
        static class GST_ReclaimITCReverseCompute_DALC
        {
            public static bool GST_ReclaimITCReverseCompute_Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_ReclaimITCReverseCompute_DALC_Insert", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool GST_ReclaimITCReverseCompute_Update(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_ReclaimITCReverseCompute_DALC_Update", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static DataSet GST_ReclaimITCReverseCompute_Select(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_ReclaimITCReverseCompute_DALC_GetReclaimITCReverseCompute", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
        }
    }
}
