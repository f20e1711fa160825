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
                public static GSTEntity.GST_9AddDetails GST_9AddDetailsTable()
                {
                    return new GSTEntity.GST_9AddDetails();
                }
                public static bool InsertTransactionData(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    object[] args = new object[] { bData, webexception };
                    bool result = RemoteByName.Call<bool>(remoteClient, "GST_9AddDetails_DALC_Insert", args);
                    webexception = (BrasatiaException.BrasatiaException)args[1];
                    return result;
                }
                public static DataSet GetData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    object[] args = new object[] { AssesseeId, PremiseId, Fyear, webexception };
                    DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_9AddDetails_DALC_GetData", args);
                    webexception = (BrasatiaException.BrasatiaException)args[3];
                    return result;
                }
                public static DataSet GetDataBySection(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, ReturnType objReturnType, ReturnModule objReturnModule, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    object[] args = new object[] { AssesseeId, PremiseId, Fyear, objReturnType, objReturnModule, webexception };
                    DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_9AddDetails_DALC_GetDataBySection", args);
                    webexception = (BrasatiaException.BrasatiaException)args[5];
                    return result;
                }
                public static bool WriteFile(GetRemotClassObject remoteClient, string FilePath, byte[] FileContent, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    object[] args = new object[] { FilePath, FileContent, webexception };
                    bool result = RemoteByName.Call<bool>(remoteClient, "GST_9AddDetails_DALC_WriteFile", args);
                    webexception = (BrasatiaException.BrasatiaException)args[2];
                    return result;
                }
                public static byte[] ReadFile(GetRemotClassObject remoteClient, string FilePath, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    object[] args = new object[] { FilePath, webexception };
                    byte[] result = RemoteByName.Call<byte[]>(remoteClient, "GST_9AddDetails_DALC_ReadFile", args);
                    webexception = (BrasatiaException.BrasatiaException)args[1];
                    return result;
                }
                public static bool RemoveFile(GetRemotClassObject remoteClient, string FilePath, out BrasatiaException.BrasatiaException webexception)
                {
                    webexception = new BrasatiaException.BrasatiaException();
                    object[] args = new object[] { FilePath, webexception };
                    bool result = RemoteByName.Call<bool>(remoteClient, "GST_9AddDetails_DALC_RemoveFile", args);
                    webexception = (BrasatiaException.BrasatiaException)args[1];
                    return result;
                }
            }
        }
    }
}
