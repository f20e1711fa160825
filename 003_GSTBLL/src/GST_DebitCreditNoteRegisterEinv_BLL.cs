using System;
using System.Collections.Generic;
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
    /// <summary>
    /// Builds a list of debit/credit note records for e-invoicing, one master with its detail rows
    /// per record, and sends the whole list to the data service in one save.
    /// </summary>
    public partial class GST_DebitCreditNoteRegisterEinv_BLL : bll_UtilFunction
    {


        WebtelException.WebtelException gst_excep;
        DialogResult dlgResult;
        List<EntityPChild> GST_DebitCreditNoteRegisterEinv_List = new List<EntityPChild>();
        EntityPChild parent_DebitCreditNote = new EntityPChild();

        public GST_DebitCreditNoteMasterEinv DataGST_DebitCreditNoteRegisterMasterEinv = new GST_DebitCreditNoteMasterEinv();



        public GST_DebitCreditNoteDetailsEinv DataGST_DebitCreditNoteRegisterDetailsEinv = new GST_DebitCreditNoteDetailsEinv();


        

        

        /// <summary>
        /// Copies the filled master into the pending parent and then gives the form a fresh master
        /// object, so later edits cannot reach what was already captured.
        /// </summary>
        public void AddGST_DebitCreditNoteMasterEinv()
        {

            //1. first Create parent_DebitCreditNote
            base.InitEntityProperties(parent_DebitCreditNote, DataGST_DebitCreditNoteRegisterMasterEinv);

            DataGST_DebitCreditNoteRegisterMasterEinv = new GST_DebitCreditNoteMasterEinv();
        }
        /// <summary>
        /// Each detail row is attached to a shallow copy of the current parent, so call
        /// AddGST_DebitCreditNoteMasterEinv before adding the details of a note.
        /// </summary>
        public void AddGST_DebitCreditNoteDetailsEinv()
        {

            base.InsertChieldEntity(base.ShallowCopy_EntityPChild(parent_DebitCreditNote), DataGST_DebitCreditNoteRegisterDetailsEinv);

            DataGST_DebitCreditNoteRegisterDetailsEinv = new GST_DebitCreditNoteDetailsEinv();

        }


        /// <summary>
        /// Moves the pending parent and its details into the save list and starts a new parent. A
        /// record that never reaches this call is not saved.
        /// </summary>
        public void AddDebitCreditNoteRegisterEinvRecord()
        {
            base.InsertParentAndChildRecord(GST_DebitCreditNoteRegisterEinv_List, parent_DebitCreditNote);
            parent_DebitCreditNote = new EntityPChild();
        }


        /// <summary>
        /// Returns true unless the service reports otherwise. A non-socket exception, or a socket
        /// failure that is not retried, makes it return false.
        /// </summary>
        public bool InsertDrCrNoteEinv(out WebtelException.WebtelException webexception)
        {
            bool blSaved = true;//default true
            webexception = new  WebtelException.WebtelException();
            // startIndex is kept outside the retry loop so a retry resumes after the batches already sent.
            int startIndex = 0;
            do
            {
                try
                {
                
                // The three connection types differ in payload. GM_WCF sends the list in batches,
                // GM_REMOTING sends the plain list, and every other type sends it encoded and
                // compressed.
                if (ApplicationContext.DalcType == EnumDALCType.GM_WCF)
                {
                    bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                    int recCount = 0;
                    int maxRecb = ApplicationContext.BatchSize;

                    // Batches hold at most ApplicationContext.BatchSize records. For example, with
                    // 25 records and a batch size of 10, the calls take 10, 10 and 5 records from
                    // start indexes 0, 10 and 20, and the fourth pass breaks out. A failed batch
                    // ends the loop, so blSaved and webexception describe the last batch sent.
                    for (int I = (startIndex + maxRecb - 1) / maxRecb; I < GST_DebitCreditNoteRegisterEinv_List.Count; I++)
                    {
                        // The loop variable counts batches, not records, so I * maxRecb is the
                        // number of records already sent.
                        if ((GST_DebitCreditNoteRegisterEinv_List.Count - (I * maxRecb)) > maxRecb)
                        {
                            recCount = maxRecb;
                        }
                        else if ((GST_DebitCreditNoteRegisterEinv_List.Count - (I * maxRecb)) <= maxRecb && (GST_DebitCreditNoteRegisterEinv_List.Count - (I * maxRecb)) > 0)
                        {
                            recCount = (GST_DebitCreditNoteRegisterEinv_List.Count - (I * maxRecb));
                        }
                        else
                        {
                            break;

                        }
                        blSaved = remoteClient.InsertDrCrEinv(CdParam.GetRecs(GST_DebitCreditNoteRegisterEinv_List, startIndex, recCount), out webexception);
                        if (!blSaved)
                            break;

                        startIndex = startIndex + recCount;

                    }
                    remoteClient.Disconnect();


                }
                else if (ApplicationContext.DalcType == EnumDALCType.GM_REMOTING)
                {
                    bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                    blSaved = remoteClient.InsertDrCrEinv(GST_DebitCreditNoteRegisterEinv_List, out webexception);
                }
                else
                {
                    byte[] execParam = base.EncodeAndCompressObject(GST_DebitCreditNoteRegisterEinv_List);
                    bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                    blSaved = remoteClient.InsertDrCrEinv(execParam, out webexception);
                }
                    if (blSaved)
                    {
                        GST_DebitCreditNoteRegisterEinv_List.Clear();
                    }
                    // The break ends the retry loop after a successful call. Without it, a Retry
                    // value left over in dlgResult would run the save again.
                    remoteClient.Disconnect();
                    break;
                }                
                #region Catch Connection Error
            catch (System.Net.Sockets.SocketException gst_sockEx)
            {
                base.InvokeSocketException(gst_sockEx);
                // getting dialoge result with either retry or close option
                dlgResult = base.GetGetDialogResult(this);
                // message box closed.
                // IF Retry option is false then reset dlgResult to retry else close this window.
                if (dlgResult == System.Windows.Forms.DialogResult.Abort)
                {
                    // Abort from the dialog means retry here, so the do-while runs the save again.
                    // Any other answer closes the window and leaves the loop.
                    dlgResult = System.Windows.Forms.DialogResult.Retry;
                }
                else
                {
                    blSaved = false;
                    base.CloseWindow(this); //Close current window
                }
            }
            #endregion
            catch (Exception exc)
            {
                // A non-socket exception is shown to the user and not rethrown. The save is
                // reported as failed and the loop ends.
                blSaved = false;
                dlgResult = System.Windows.Forms.DialogResult.None;
                System.Windows.Forms.DialogResult msgResult = GSTUtility.ZetaMessageBox.Show(this, exc, "GST_DebitCreditNoteRegisterEinv_BLL [InsertDebitCreditNoteAmt]");
            }
            }
            while (dlgResult == System.Windows.Forms.DialogResult.Retry);
            return blSaved;
        }

        /// <summary>
        /// Returns an empty DataSet, not null, if the call fails without the user retrying.
        /// </summary>
        public System.Data.DataSet GetInvoiceList(long AssesseeId, long PremiseId, int Fyear, int monthId, ref WebtelException.WebtelException webexception)
        {
            System.Data.DataSet resultSet = new System.Data.DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
            
            try
            {
                bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                resultSet = remoteClient.GetInvoiceList(AssesseeId, PremiseId, Fyear, monthId, out webexception);
                remoteClient.Disconnect();
                break;
            }
            #region Catch Connection Error
            catch (System.Net.Sockets.SocketException gst_sockEx)
            {
                base.InvokeSocketException(gst_sockEx);
                // getting dialoge result with either retry or close option
                dlgResult = base.GetGetDialogResult(this);
                // message box closed.
                // IF Retry option is false then reset dlgResult to retry else close this window.
                if (dlgResult == System.Windows.Forms.DialogResult.Abort)
                {
                    dlgResult = System.Windows.Forms.DialogResult.Retry;
                }
                else
                {
                    base.CloseWindow(this); //Close current window
                }
            }
            #endregion
            catch (Exception exc)
            {
                dlgResult = System.Windows.Forms.DialogResult.None;
                System.Windows.Forms.DialogResult msgResult = GSTUtility.ZetaMessageBox.Show(this, exc, "GST_DebitCreditNoteRegisterEinv_BLL [GetInvoiceList]");
            }
            }
            while (dlgResult == System.Windows.Forms.DialogResult.Retry);
            return resultSet;
        }


        /// <summary>
        /// Same connect, fetch, disconnect and retry pattern as GetInvoiceList, but for the saved
        /// note masters of one assessee, premise, year and month.
        /// </summary>
        public System.Data.DataSet GetDebitCreditNoteMaster(long AssesseeId, long PremiseId, int Fyear, int monthId, ref WebtelException.WebtelException webexception)
        {
            System.Data.DataSet resultSet = new System.Data.DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
            
            try
            {
                bool resutlConStat = GM_Remoting_Connection(remoteClient, ClientDBName);
                resultSet = remoteClient.GetDebitCreditNoteMaster(AssesseeId, PremiseId, Fyear, monthId, out webexception);
                remoteClient.Disconnect();
                break;
            }
            #region Catch Connection Error
            catch (System.Net.Sockets.SocketException gst_sockEx)
            {
                base.InvokeSocketException(gst_sockEx);
                // getting dialoge result with either retry or close option
                dlgResult = base.GetGetDialogResult(this);
                // message box closed.
                // IF Retry option is false then reset dlgResult to retry else close this window.
                if (dlgResult == System.Windows.Forms.DialogResult.Abort)
                {
                    dlgResult = System.Windows.Forms.DialogResult.Retry;
                }
                else
                {
                    base.CloseWindow(this); //Close current window
                }
            }
            #endregion
            catch (Exception exc)
            {
                dlgResult = System.Windows.Forms.DialogResult.None;
                System.Windows.Forms.DialogResult msgResult = GSTUtility.ZetaMessageBox.Show(this, exc, "GST_DebitCreditNoteRegisterEinv_BLL [GetDebitCreditNoteMaster]");
            }
            }
            while (dlgResult == System.Windows.Forms.DialogResult.Retry);
            return resultSet;
        }

    }
}
