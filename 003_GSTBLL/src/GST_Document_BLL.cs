/*
 * Collects GST document records on the client, sends them to a remote service, and reads or
 * deletes documents there. A caller fills DataGST_Document and calls AddGST_GST_Document to pass
 * it into the pending parent. AddDocumentRecord then queues that parent in GST_Document_List, and
 * InsertDocument sends the whole queue as one compressed payload, emptying it only when the
 * service reports success. Every remote method except Document_DeleteDocumentById connects, calls
 * remoteClient and disconnects inside a loop. On a socket error it asks the user what to do and
 * repeats while the shared dlgResult field is Retry.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using ERP_Entity;
using WebtelException;
using System.Data;
using GSTDALC;
using System.Windows;
using GSTEntity;
using GSTUtility;
using System.Windows.Forms;
using GSTEntity.Forms;

namespace GSTBLL
{
    public class GST_Document_BLL : bll_UtilFunction
    {


        WebtelException.WebtelException gst_excep;
        /// <summary>
        /// dlgResult is shared by every retry loop of this instance. Each catch sets it before the
        /// loop test, and a call that succeeds leaves by break without reading it.
        /// </summary>
        DialogResult dlgResult;
        /// <summary>
        /// Pending records for InsertDocument. The list grows with each AddDocumentRecord and is
        /// cleared only after a successful insert, so a failed save keeps the records for the next
        /// attempt.
        /// </summary>
        List<EntityPChild> GST_Document_List = new List<EntityPChild>();
        EntityPChild parent_Document = new EntityPChild();

        public GST_Document DataGST_Document = new GST_Document();
        

        
        public void AddGST_GST_Document()
        {
            base.InitEntityProperties(parent_Document, DataGST_Document);
            // A new GST_Document replaces the field after it is passed on, so later edits by the
            // caller go to a fresh object, not the one handed to the parent.
            DataGST_Document = new GST_Document();
        }

       
        public void AddDocumentRecord()
        {
            base.InsertParentAndChildRecord(GST_Document_List, parent_Document);
            // A new parent per record keeps the next AddGST_GST_Document from writing into the
            // parent that is already queued.
            parent_Document = new EntityPChild();
        }

        /// <summary>
        /// Insert Data from GST Document
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool InsertDocument(out WebtelException.WebtelException webexception)
        {

            bool blSaved = true;//default true
            webexception = new WebtelException.WebtelException();
            do
            {
            try
            {
               
                byte[] execParam = base.EncodeAndCompressObject(GST_Document_List);

                bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                blSaved = remoteClient.InsertDocument(execParam, out webexception);
                if (blSaved)
                {
                    GST_Document_List.Clear();
                }
                remoteClient.Disconnect();
                break;
            }
            #region Catch Connection Error
            catch (System.Net.Sockets.SocketException)
            {

                // A No from the dialog becomes Retry, which runs the whole try block again. Other
                // answers mark the save failed and close the window, and the loop then repeats
                // only if the answer itself was Retry.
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
                // Non-socket exceptions are shown and not rethrown. Setting dlgResult to None ends
                // the loop, so the method returns false.
                blSaved = false;
                dlgResult = System.Windows.Forms.DialogResult.None;
                System.Windows.Forms.DialogResult msgResult = GSTUtility.ZetaMessageBox.Show(this, exc, "GST_Document_BLL [InsertDocument]");
            }
            }
            while (dlgResult == System.Windows.Forms.DialogResult.Retry);
            return blSaved;
        }



        public System.Data.DataSet GetDocumentByDocId(double DocId, out WebtelException.WebtelException webexception)
        {
            // This empty DataSet is the result when the call fails with a non-socket exception or
            // the window is closed after a socket error.
            DataSet resultSet = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
            try
            {
                bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                resultSet = remoteClient.GetDocumentByDocId(DocId, out webexception);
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
                    base.CloseWindow(this);

                }
            }
            #endregion  
            catch (Exception exc)
            {
                dlgResult = System.Windows.Forms.DialogResult.None;
                System.Windows.Forms.DialogResult msgResult = GSTUtility.ZetaMessageBox.Show(this, exc, "GST_Document_BLL [GetDocumentByDocId]");
            }
            }
            while (dlgResult == System.Windows.Forms.DialogResult.Retry);
            return resultSet;
        }

        
        public System.Data.DataSet GetDocumentByAssesseeIdPremiseId(double AssesseeId, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet resultSet = new DataSet();
            // webexception is passed by ref but is replaced with a new object before the call, so
            // whatever the caller passed in is not read.
            webexception = new WebtelException.WebtelException();
            do
            {
            try
            {
                bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                resultSet = remoteClient.GetDocumentByAssesseeIdPremiseId(AssesseeId, PremiseId, out webexception);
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
                    base.CloseWindow(this);

                }
            }
            #endregion  
            catch (Exception exc)
            {
                dlgResult = System.Windows.Forms.DialogResult.None;
                System.Windows.Forms.DialogResult msgResult = GSTUtility.ZetaMessageBox.Show(this, exc, "GST_Document_BLL [GetDocumentByDocId]");
            }
            }
            while (dlgResult == System.Windows.Forms.DialogResult.Retry);
            return resultSet;
        }


        /// <summary>
        /// Delete Document By Doc Id
        /// </summary>
        /// <param name="DocId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool Document_DeleteDocumentById(double DocId, out WebtelException.WebtelException webexception)
        {
            webexception = new WebtelException.WebtelException();
            
            // There is no retry loop or catch here, so a socket or other exception from connecting
            // or deleting goes to the caller and Disconnect is not reached. Status is the
            // service's own result.
            bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
            bool Status = remoteClient.Document_DeleteDocumentById(DocId, out webexception);
            remoteClient.Disconnect();
            return Status;


        }



        
    }
}
