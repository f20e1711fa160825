/*
 * Gives GST_ITC_ReversalR2_BLL two nested helpers that forward work to a GetRemotClassObject. dalc
 * selects or closes the server database and hands out fresh empty containers, and
 * DALC_GST_ITC_ReversalR2 sends a serialized record to the server for insertion.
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
    /// <summary>The server receivers of GST_ITC_ReversalR2_BLL, joined to the server object's members.</summary>
    public partial class GST_ITC_ReversalR2_BLL
    {
        static class dalc
        {
            public static bool ConnectToDB(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectDatabase(dbName); }
            public static void CloseConnection(GetRemotClassObject remoteClient) { remoteClient.CloseConnection(); }
            public static DataSet GetEmptyDataSet() { return new DataSet(); }
            public static EntityPChild GetEmptyEntityPChild() { return new EntityPChild(); }
            public static GST_ITC_ReversalR2 GetEmptyGST_ITC_ReversalR2() { return new GST_ITC_ReversalR2(); }
        }
        static class DALC_GST_ITC_ReversalR2
        {
            /// <summary>
            /// Creates a server-side exception object for the call to fill, keeps the server's
            /// result, then converts the exception into the caller's type through ExceptionCarrier.
            /// If the server call throws, the conversion line is skipped and webexception keeps the
            /// caller's earlier value.
            /// </summary>
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GST_ITC_ReversalR2_DALC_Insert(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
