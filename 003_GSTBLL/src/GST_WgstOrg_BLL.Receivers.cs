using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>
    /// The server receivers of GST_WgstOrg_BLL, joined to the server object's organisation and
    /// backup members, and the helpers that fold an error's text into the result carrier.
    /// </summary>
    public partial class GST_WgstOrg_BLL
    {
        static class DatabaseNameProvider
        {
            public static string GetConfigDBName(GetRemotClassObject remoteClient) { return remoteClient.GetConfigDBName(); }
        }
        static class OrganisationListReader
        {
            public static DataSet GetWgstOrgData(GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GST_WgstOrgData(ref webexception); }
        }
        static class OrganisationInserter
        {
            public static int InsertOrganisation(GetRemotClassObject remoteClient, string orgname, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GST_GST_WgstOrgInsert(orgname, ref webexception); }
        }
        static class DatabaseBackupMaker
        {
            public static void Backup(GetRemotClassObject remoteClient, string filename, ref BrasatiaException.BrasatiaException webexception) { remoteClient.GST_GST_Wgst_Backup(filename, ref webexception); }
        }
        static class NamedDatabaseBackupMaker
        {
            public static void BackupNew(GetRemotClassObject remoteClient, string filename, string dbname, ref BrasatiaException.BrasatiaException webexception) { remoteClient.GST_GST_Wgst_BackupNew(filename, dbname, ref webexception); }
        }
        static class DatabaseRestorer
        {
            public static void Restore(GetRemotClassObject remoteClient, string NewdbName, string backupfile, ref BrasatiaException.BrasatiaException webexception) { remoteClient.GST_GST_Wgst_Restore(NewdbName, backupfile, ref webexception); }
        }

        /// <summary>The carrier comes fresh from ExceptionFactory; there is nothing to prepare in it before the call.</summary>
        static class ErrorCarrierPreparer
        {
            public static void Prepare(BrasatiaException.BrasatiaException webexception) { }
        }
        /// <summary>The carrier's error text so far.</summary>
        static class ErrorCarrierTextReader
        {
            public static string GetErrorMessage(BrasatiaException.BrasatiaException webexception) { return webexception.ErrorMessage; }
        }
        /// <summary>The caught error's text.</summary>
        static class ExceptionTextReader
        {
            public static string GetMessage(Exception ex) { return ex.Message; }
        }
        /// <summary>Joins the carrier's text and the caught error's text.</summary>
        static class ErrorTextJoiner
        {
            public static string Join(string first, string second) { return first + second; }
        }
        /// <summary>Marks the carrier as holding an error, with the given text.</summary>
        static class ErrorCarrierMarker
        {
            public static void MarkError(BrasatiaException.BrasatiaException webexception, string message)
            {
                webexception.ErrorMessage = message;
                webexception.IsError = true;
            }
        }
    }
}
