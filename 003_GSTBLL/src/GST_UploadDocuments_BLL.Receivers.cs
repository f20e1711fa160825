using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_UploadDocuments_BLL, joined to the server object's members.</summary>
    public partial class GST_UploadDocuments_BLL
    {
        static class DataEntGST_UploadDocuments_DAL
        {
            public static void AddDataEntGST_UploadDocumentsDetails(EntityPChild row, object entity) { row.AddParent(entity); }
        }
        static class GST_UploadDocuments_DAL
        {
            public static DataSet GetCurrentYearData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Fyear, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_UploadDocuments_DALC_GetCurrentMonthData", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
            public static byte[] GetFile(GetRemotClassObject remoteClient, string FileName)
            {
                object[] args = new object[] { FileName };
                byte[] result = RemoteByName.Call<byte[]>(remoteClient, "GST_UploadDocuments_DALC_GetFile", args);
                return result;
            }
        }
        static class UploadDocuments_DAL
        {
            public static bool Insert_Data(GetRemotClassObject remoteClient, byte[] bData, byte[] FileContent, string FileName, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, FileContent, FileName, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_UploadDocuments_DALC_Insert", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
            public static bool Delete_Data(GetRemotClassObject remoteClient, byte[] bData, string FileName, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, FileName, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_UploadDocuments_DALC_DeleteWithFile", args);
                webexception = (BrasatiaException.BrasatiaException)args[2];
                return result;
            }
        }
    }
}
