using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_ITCReverseCompute_BLL, joined to the server object's members.</summary>
    public partial class GST_ITCReverseCompute_BLL
    {
        static class objGSTITCREVERSECOMPUTE
        {
            public static bool InsertGST_ITCReverseCompute(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_ITCReverseCompute_DALC_Insert", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool UpdateGST_ITCReverseCompute(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_ITCReverseCompute_DALC_Update", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
        }
        static class objITCReverseCompute
        {
            public static DataSet GetGST_ITCReverseCompute(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_ITCReverseCompute_DALC_GetITCReverseCompute", args);
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
        }
    }
}
