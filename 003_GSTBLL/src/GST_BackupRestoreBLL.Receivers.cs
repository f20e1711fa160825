/*
 * Wraps the remote calls GST_BackupRestoreBLL uses to read, back up and restore premise data.
 * Reads take an assessee, a premise and either a table name or a free query, and return a DataSet.
 * InsertQuery sends one query and returns a long, while InsertQueryBulk ships a whole DataSet.
 * Only the two insert calls hand back an exception object; the other four return the remote result
 * alone.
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
    /// <summary>The server receivers of GST_BackupRestoreBLL, joined to the server object's members.</summary>
    public partial class GST_BackupRestoreBLL
    {
        readonly ObjDACGST_BackupRestoreCalls objDACGST_BackupRestore = new ObjDACGST_BackupRestoreCalls();

        sealed class ObjDACGST_BackupRestoreCalls
        {
            /// <summary>
            /// Returns the string that the remote GetPremiseBackup member produces from the ds it
            /// is given.
            /// </summary>
            public string FindSum(GetRemotClassObject remoteClient, int AssesseeId, int PremiseID, DataSet ds)
            {
                return remoteClient.GST_BackupRestoreDALC_GetPremiseBackup(AssesseeId, PremiseID, ds);
            }
            public DataSet GetQuery(GetRemotClassObject remoteClient, int AssesseeId, int PremiseID, string TableName)
            {
                return remoteClient.GetQuery(AssesseeId, PremiseID, TableName);
            }
            public DataSet GetSchemaData(GetRemotClassObject remoteClient)
            {
                return remoteClient.GetDatabseSchemaGetDs();
            }
            public long InsertQuery(GetRemotClassObject remoteClient, string Query, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_BackupRestoreDALC_InsertQuery(Query, ref webexception);
            }
            public bool InsertQueryBulk(GetRemotClassObject remoteClient, string tagName, DataSet xdoc, Hashtable AssesseeList, ref Hashtable PartyList, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                // The DataSet travels as the UTF-8 bytes of DataSet.GetXml, which carries the data
                // but not the schema. PartyList is passed by ref, so the caller sees any changes
                // the remote member makes to it.
                return remoteClient.GST_BackupRestoreDALC_InsertQueryBulk(tagName, System.Text.Encoding.UTF8.GetBytes(xdoc.GetXml()), AssesseeList, ref PartyList, ref webexception);
            }
            public DataSet GetDynamicQuery(GetRemotClassObject remoteClient, string BackupTable, string Query)
            {
                return remoteClient.GetDynamicQuery(BackupTable, Query);
            }
        }
    }
}
