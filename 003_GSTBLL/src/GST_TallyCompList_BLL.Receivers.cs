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
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { bData, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_TallyCompList_Insert", args);
                e = (WebtelException.WebtelException)args[1];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet GetTallyCompList(GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { e };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_TallyCompList_DALC_GetCompList", args);
                e = (WebtelException.WebtelException)args[0];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static bool RemoveGST_TallyCompList(GetRemotClassObject remoteClient, ArrayList Id, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                object[] args = new object[] { Id, e };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_TallyCompList_Remove", args);
                e = (WebtelException.WebtelException)args[1];
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
