using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_BackupRestoreBLL, joined to the server object's members.</summary>
    public partial class GST_BackupRestoreBLL
    {
        readonly ObjDACGST_BackupRestoreCalls objDACGST_BackupRestore = new ObjDACGST_BackupRestoreCalls();

        sealed class ObjDACGST_BackupRestoreCalls
        {
            public string FindSum(GetRemotClassObject remoteClient, int AssesseeId, int PremiseID, DataSet ds)
            {
                object[] args = new object[] { AssesseeId, PremiseID, ds };
                string result = RemoteByName.Call<string>(remoteClient, "GST_BackupRestoreDALC_GetPremiseBackup", args);
                return result;
            }
            public DataSet GetQuery(GetRemotClassObject remoteClient, int AssesseeId, int PremiseID, string TableName)
            {
                object[] args = new object[] { AssesseeId, PremiseID, TableName };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GetQuery", args);
                return result;
            }
            public DataSet GetSchemaData(GetRemotClassObject remoteClient)
            {
                object[] args = new object[] {  };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GetDatabseSchemaGetDs", args);
                return result;
            }
            public long InsertQuery(GetRemotClassObject remoteClient, string Query, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { Query, webexception };
                long result = RemoteByName.Call<long>(remoteClient, "GST_BackupRestoreDALC_InsertQuery", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public bool InsertQueryBulk(GetRemotClassObject remoteClient, string tagName, DataSet xdoc, Hashtable AssesseeList, ref Hashtable PartyList, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { tagName, System.Text.Encoding.UTF8.GetBytes(xdoc.GetXml()), AssesseeList, PartyList, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_BackupRestoreDALC_InsertQueryBulk", args);
                PartyList = (Hashtable)args[3];
                webexception = (BrasatiaException.BrasatiaException)args[4];
                return result;
            }
            public DataSet GetDynamicQuery(GetRemotClassObject remoteClient, string BackupTable, string Query)
            {
                object[] args = new object[] { BackupTable, Query };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GetDynamicQuery", args);
                return result;
            }
        }
    }
}
