/*
 * Hands the organisation-list, backup and restore calls to a GST_WgstOrg_DALC made for each call
 * from the application object it is given. Unlike the user-master forwards, the caller's error
 * object is passed on as it is, null included. Whatever the DALC leaves in the ref is written
 * back. Backup and restore return nothing, so the error object is the only outcome their caller
 * sees.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject (GetRemotClassObject.FilingStatus.cs) builds GST_WgstOrg_DALC under: each
    /// call takes the application object and runs on a GST_WgstOrg_DALC built for it.
    /// </summary>
    public class GST_WgstOrgListDALC
    {
        public DataSet GST_GetWgstOrg(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            // There is no null check here: a null error object reaches the DALC as null.
            BrasatiaException.BrasatiaException e = webexception;
            DataSet result = new GST_WgstOrg_DALC(app).GST_WgstOrgAllData(ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Returns the int that the DALC's insert gives back, unchanged.
        /// </summary>
        public int GST_GST_WgstOrgInsert(GSTApplicatationClass app, string orgname, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            int result = new GST_WgstOrg_DALC(app).GST_GST_WgstOrgInsert(orgname, ref e);
            webexception = e;
            return result;
        }

        public void GST_GST_Wgst_Backup(GSTApplicatationClass app, string filename, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            new GST_WgstOrg_DALC(app).GST_GST_Wgst_Backup(filename, ref e);
            webexception = e;
        }

        /// <summary>
        /// Takes a database name besides the file name and passes both on in that order.
        /// </summary>
        public void GST_GST_Wgst_BackupNew(GSTApplicatationClass app, string filename, string dbname, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            new GST_WgstOrg_DALC(app).GST_GST_Wgst_BackupNew(filename, dbname, ref e);
            webexception = e;
        }

        /// <summary>
        /// The new database name comes first and the backup file second, and both are passed
        /// through in that order.
        /// </summary>
        public void GST_GST_Wgst_Restore(GSTApplicatationClass app, string NewdbName, string backupfile, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception;
            new GST_WgstOrg_DALC(app).GST_GST_Wgst_Restore(NewdbName, backupfile, ref e);
            webexception = e;
        }
    }
}
