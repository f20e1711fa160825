/*
 * Sends document uploads, deletes with their file, file fetches and the current-data read for an
 * assessee, premise and year to the server object. It also lets a row take an entity as its
 * parent. Each method with an error carrier assigns a new one before passing it by ref, so the
 * caller's out variable holds whatever the server member left there. The server object is supplied
 * per call, and no state is kept.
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
                return remoteClient.GST_UploadDocuments_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, ref webexception);
            }
            /// <summary>
            /// Unlike its neighbours this takes no error carrier, so only the returned bytes come
            /// back to the caller.
            /// </summary>
            public static byte[] GetFile(GetRemotClassObject remoteClient, string FileName)
            {
                return remoteClient.GST_UploadDocuments_DALC_GetFile(FileName);
            }
        }
        static class UploadDocuments_DAL
        {
            /// <summary>
            /// bData and FileContent travel together in one server call with FileName, so the row
            /// data and the file's bytes reach the server member side by side.
            /// </summary>
            public static bool Insert_Data(GetRemotClassObject remoteClient, byte[] bData, byte[] FileContent, string FileName, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_UploadDocuments_DALC_Insert(bData, FileContent, FileName, ref webexception);
            }
            public static bool Delete_Data(GetRemotClassObject remoteClient, byte[] bData, string FileName, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_UploadDocuments_DALC_DeleteWithFile(bData, FileName, ref webexception);
            }
        }
    }
}
