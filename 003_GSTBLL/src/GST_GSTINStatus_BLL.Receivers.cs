using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_GSTINStatus_BLL, joined to the server object's members.</summary>
    public partial class GST_GSTINStatus_BLL
    {
        static class GST_GSTINStatus_DALC
        {
            public static bool Insert_GST_GSTINStatus(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_GSTINStatus_DALC_Insert", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static DataSet GetGST_GSTINStatus(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_GSTINStatus_DALC_GetGST_GSTINStatus", args);
                webexception = (BrasatiaException.BrasatiaException)args[0];
                return result;
            }
            public static DataSet GetGST_FilingStatus(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_GSTINStatus_DALC_GetGST_FilingStatus", args);
                webexception = (BrasatiaException.BrasatiaException)args[0];
                return result;
            }
            public static DataSet GetGST_FilingStatusDeatils(GetRemotClassObject remoteClient, byte[] gstin, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { gstin, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_GSTINStatus_DALCFilingStatusDeatils", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static DataSet GetGST_GSTINStatusByGSTIN(GetRemotClassObject remoteClient, string SearchGSTIN, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { SearchGSTIN, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_GSTINStatus_DALC_GetGST_GSTINStatusByGSTIN", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static byte[] GstBLL_GetDataSearchBulk(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { webexception };
                byte[] result = RemoteByName.Call<byte[]>(remoteClient, "GstRemote_GetDataSearchBulk", args);
                webexception = (BrasatiaException.BrasatiaException)args[0];
                return result;
            }
            public static bool DeleteSearchData(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_GSTINStatus_DeleteSearchData", args);
                webexception = (BrasatiaException.BrasatiaException)args[0];
                return result;
            }
        }
    }
}
