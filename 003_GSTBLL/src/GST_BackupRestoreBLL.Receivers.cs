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
                string result = remoteClient.GST_BackupRestoreDALC_GetPremiseBackup(AssesseeId, PremiseID, ds);
                return result;
            }
            public DataSet GetQuery(GetRemotClassObject remoteClient, int AssesseeId, int PremiseID, string TableName)
            {
                DataSet result = remoteClient.GetQuery(AssesseeId, PremiseID, TableName);
                return result;
            }
            public DataSet GetSchemaData(GetRemotClassObject remoteClient)
            {
                DataSet result = remoteClient.GetDatabseSchemaGetDs();
                return result;
            }
            public long InsertQuery(GetRemotClassObject remoteClient, string Query, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                long result = remoteClient.GST_BackupRestoreDALC_InsertQuery(Query, ref webexception);
                return result;
            }
            public bool InsertQueryBulk(GetRemotClassObject remoteClient, string tagName, DataSet xdoc, Hashtable AssesseeList, ref Hashtable PartyList, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_BackupRestoreDALC_InsertQueryBulk(tagName, System.Text.Encoding.UTF8.GetBytes(xdoc.GetXml()), AssesseeList, ref PartyList, ref webexception);
            }
            public DataSet GetDynamicQuery(GetRemotClassObject remoteClient, string BackupTable, string Query)
            {
                DataSet result = remoteClient.GetDynamicQuery(BackupTable, Query);
                return result;
            }
        }
    }
}
