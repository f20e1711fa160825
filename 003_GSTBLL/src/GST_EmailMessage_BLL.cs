/*
 * Queues email message records, saves them through a remote service, and asks the service to run
 * the email message process for an assessee and premise. AddEmailMessage does the whole queueing
 * step in one call: it passes DataGST_EmailMessage into the parent, resets the data object, queues
 * the parent and starts a new one. Both remote methods connect, call and disconnect inside a loop
 * that repeats after a socket error when the user's answer is mapped to Retry.
 */
using System;
using System.Collections.Generic;
using ERP_Entity;
using WebtelException;
using GSTDALC;
using System.Windows;
using GSTEntity;
using GSTUtility;
using System.Windows.Forms;

namespace GSTBLL
{
    public class GST_EmailMessage_BLL : bll_UtilFunction
    {
        /// <summary>
        /// The list is public and Insert_EmailMessage_BLL does not clear it, so queued messages
        /// stay after a save until a caller clears the list or uses a new instance.
        /// </summary>
        public List<EntityPChild> GST_EmailMessage_List = new List<EntityPChild>();
        EntityPChild parent_EmailMessage = new EntityPChild();
       
        public GST_EmailMessage DataGST_EmailMessage = new GST_EmailMessage();
        DialogResult dlgResult;

        public void AddEmailMessage()
        {
            base.InitEntityProperties(parent_EmailMessage, DataGST_EmailMessage);

            DataGST_EmailMessage = new GST_EmailMessage();
            base.InsertParentAndChildRecord(GST_EmailMessage_List, parent_EmailMessage);
            parent_EmailMessage = new EntityPChild();
        }

        public bool Insert_EmailMessage_BLL(out WebtelException.WebtelException webexception)
        {
            bool blSaved = true; //defaul true
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    byte[] execParam = base.EncodeAndCompressObject(GST_EmailMessage_List);

                    bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                    blSaved = remoteClient.Insert_EmailMessage_DAL(execParam, out webexception);
                    remoteClient.Disconnect();
                    break;
                }
                #region Catch Connection Error
                catch (System.Net.Sockets.SocketException)
                {

                    // A No answer becomes Retry and resends the same queue. Other answers mark the
                    // save failed and close the window.
                    dlgResult = base.GetGetDialogResult(this);
                    if (dlgResult == System.Windows.Forms.DialogResult.No)
                    {
                        dlgResult = System.Windows.Forms.DialogResult.Retry;

                    }
                    else
                    {
                        blSaved = false;
                        base.CloseWindow(this);

                    }
                }
                #endregion  
                catch (Exception exc)
                {

                    // Non-socket exceptions are shown, not rethrown, and end the loop with a false
                    // result.
                    blSaved = false;
                    dlgResult = System.Windows.Forms.DialogResult.None;
                    System.Windows.Forms.DialogResult msgResult = GSTUtility.ZetaMessageBox.Show(this, exc, "GST_EmailMessage_BLL [Insert_EmailMessage_BLL]");
                    
                }
            }
            while (dlgResult == System.Windows.Forms.DialogResult.Retry);
            return blSaved;
        }

        /// <summary>
        /// Passes its arguments to remoteClient.Call_GST_EmailMessageExe and returns that status.
        /// It starts as true, and false comes from the service, a window closed after a socket
        /// error, or a non-socket exception.
        /// </summary>
        public bool Call_GST_EmailMessageExe(long assesseeId, long premiseId, int startDate, int sendType, string retryIds, string dbName, ref WebtelException.WebtelException webexception)
        {
            bool Status = true;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    byte[] execParam = base.EncodeAndCompressObject(GST_EmailMessage_List);
                    bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                    Status = remoteClient.Call_GST_EmailMessageExe(assesseeId, premiseId, startDate, sendType, retryIds, dbName, out webexception);
                    remoteClient.Disconnect();
                    break;
                }
                #region Catch Connection Error
                catch (System.Net.Sockets.SocketException)
                {

                    dlgResult = base.GetGetDialogResult(this);
                    if (dlgResult == System.Windows.Forms.DialogResult.No)
                    {
                        dlgResult = System.Windows.Forms.DialogResult.Retry;

                    }
                    else
                    {
                        Status = false;
                        base.CloseWindow(this);

                    }
                }
                #endregion  
                catch (Exception exc)
                {

                    Status = false;
                    dlgResult = System.Windows.Forms.DialogResult.None;
                    System.Windows.Forms.DialogResult msgResult = GSTUtility.ZetaMessageBox.Show(this, exc, "GST_EmailMessage_BLL [Insert_EmailMessage_BLL]");

                }
            }
            while (dlgResult == System.Windows.Forms.DialogResult.Retry);
            return Status;
        }
    }
}
