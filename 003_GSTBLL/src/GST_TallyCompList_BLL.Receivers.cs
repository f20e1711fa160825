/*
 * Relays company-list work from GST_TallyCompList_BLL to the server object. dalc selects and
 * closes the server's database connection and hands out empty DataSet and entity objects.
 * DALC_GST_TallyCompList converts in the opposite direction to the deposit receivers: the server
 * fills a WebtelException, and ExceptionCarrier.AsBrasatia turns it into the BrasatiaException
 * that callers pass by ref.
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
    /// <summary>The server receivers of GST_TallyCompList_BLL, joined to the server object's members.</summary>
    public partial class GST_TallyCompList_BLL
    {
        static class dalc
        {
            /// <summary>
            /// Returns SelectDatabase's bool unchanged; besides a thrown exception, false is the
            /// only failure signal this method gives.
            /// </summary>
            public static bool ConnectToDB(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
            public static void CloseConnection(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
            public static DataSet GetEmptyDataSet() { return new DataSet(); }
            public static EntityPChild GetEmptyEntityPChild() { return new EntityPChild(); }
            public static GST_TallyCompList GetEmptyGST_TallyCompList() { return new GST_TallyCompList(); }
        }
        static class DALC_GST_TallyCompList
        {
            public static bool InsertGST_TallyCompList(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                // The caller's incoming webexception is not sent to the server. After the call it
                // is replaced by the converted result.
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GST_TallyCompList_Insert(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet GetTallyCompList(GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_TallyCompList_DALC_GetCompList(ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static bool RemoveGST_TallyCompList(GetRemotClassObject remoteClient, ArrayList Id, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                // Id is an untyped ArrayList forwarded as it is, so nothing here checks its
                // element types or whether it is empty.
                bool result = remoteClient.GST_TallyCompList_Remove(Id, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
