/*
 * Saves a batch of Tally comp list records, reads the stored list and removes entries by ID
 * through DALC_GST_TallyCompList. A record is filled in Data_GST_TallyCompList, copied into the
 * private objEPC by AddGST_TallyCompListParent, and appended to lstEPC by
 * AddGST_TallyCompListToList. InsertGST_TallyCompList then sends the batch as one compressed
 * buffer and clears it only after a successful insert. Each database call runs inside a loop that
 * repeats only when the user picks Retry after a socket error.
 */
#region Using Directives

using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using GSTEntity;
using GSTDALC;
using BrasatiaException;
using GSTUtility;

#endregion

namespace GSTBLL
{
    public partial class GST_TallyCompList_BLL : bll_UtilFunction
    {
        #region Fields (5) 

        private BrasatiaException.BrasatiaException dbException;
        private DialogResult dbDialogResult;
        /// <summary>
        /// Private, like objEPC below, so callers can add to it only through the two Add methods.
        /// </summary>
        private List<EntityPChild> lstEPC;
        private EntityPChild objEPC;
        public GST_TallyCompList Data_GST_TallyCompList;

        #endregion Fields 

        #region Constructors (1) 

        public GST_TallyCompList_BLL()
        {
            Data_GST_TallyCompList = new GST_TallyCompList();
            lstEPC = new List<EntityPChild>();
            objEPC = new EntityPChild();
        }

        #endregion Constructors 

        #region Methods (5) 

        // Public Methods (5) 

        public void AddGST_TallyCompListParent()
        {
            BLLDataProvider.SetDataInEntity(objEPC, this.Data_GST_TallyCompList);
            // The data object is reset after the copy, so the next record starts from an empty
            // instance from the data layer.
            Data_GST_TallyCompList = dalc.GetEmptyGST_TallyCompList();
        }

        public void AddGST_TallyCompListToList()
        {
            GenFunc.AddObjectToCollection<EntityPChild>(lstEPC, objEPC);
            // A new objEPC is taken so the next record is built in a separate object from the one
            // just queued.
            objEPC = dalc.GetEmptyEntityPChild();
        }

        public bool InsertGST_TallyCompList(out BrasatiaException.BrasatiaException webexception)
        {
            bool IsInserted = false;
            webexception = BrasatiaException.BrasatiaException.Default;

            do
            {
                try
                {
                    #region Actual Code

                    // The buffer is rebuilt on each pass, so a retry sends whatever lstEPC holds
                    // at that moment.
                    Byte[] byBufferObjects = GenFunc.CompressToBuffer(lstEPC);

                    bool bConnectionFlag = dalc.ConnectToDB(remoteClient, bll_UtilFunction.ClientDBName);

                    #region Call to the InsertGST_TallyCompList function
                    IsInserted = DALC_GST_TallyCompList.InsertGST_TallyCompList(remoteClient, byBufferObjects, ref webexception);
                    // Clearing only on success stops the next insert from sending these records
                    // again. On false or an exception they stay queued for a retry.
                    if (IsInserted)
                    {
                        lstEPC.Clear();
                    }
                    #endregion

                    dalc.CloseConnection(remoteClient);

                    #endregion Actual Code
                }
                catch (System.Net.Sockets.SocketException sockexc)
                {
                    // On a network failure the user chooses retry or abort. On abort the method
                    // returns the initial false, because the insert result was never assigned.
                    dbDialogResult = FormUtils.AskRetryExceptionMsg(this);
                    if (dbDialogResult == DialogResult.Retry)
                    {
                        dbDialogResult = DialogResult.Retry;
                    }
                    else
                        FormUtils.EnableAbortException(this);
                    continue;
                }
                catch (Exception exc)
                {
                    DialogResult dbExceptionResult = FormUtils.ExceptionMessage(this, exc, MessageConstants.ERROR_FUNCMETHOD + "InsertGST_TallyCompList" + MessageConstants.ERROR_CLASSNAME + "GST_TallyCompList" + MessageConstants.ERROR_PROJECT + "GST");
                    dbDialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dbDialogResult == DialogResult.Retry);
            return IsInserted;
        }

        /// <summary>
        /// A ref parameter whose incoming value is replaced with Default before use, so callers
        /// need not set it.
        /// </summary>
        public System.Data.DataSet GetTallyCompList(ref BrasatiaException.BrasatiaException webexception)
        {
            // This empty DataSet is returned when the query throws or the user abandons the retry.
            System.Data.DataSet dbsResult = dalc.GetEmptyDataSet();
            webexception = BrasatiaException.BrasatiaException.Default;
            do
            {
                try
                {
                    #region Actual Code
                    bool bConnectionFlag = dalc.ConnectToDB(remoteClient, bll_UtilFunction.ClientDBName);

                    #region Call to the GetTallyCompList function
                    // No filter is passed, so the data layer decides which stored rows come back.
                    dbsResult = DALC_GST_TallyCompList.GetTallyCompList(remoteClient, ref webexception);
                    #endregion

                    dalc.CloseConnection(remoteClient);

                    #endregion Actual Code
                }
                catch (System.Net.Sockets.SocketException sockexc)
                {
                    dbDialogResult = FormUtils.AskRetryExceptionMsg(this);
                    if (dbDialogResult == DialogResult.Retry)
                    {
                        dbDialogResult = DialogResult.Retry;
                    }
                    else
                        FormUtils.EnableAbortException(this);
                    continue;
                }
                catch (Exception exc)
                {
                    DialogResult dbExceptionResult = FormUtils.ExceptionMessage(this, exc, MessageConstants.ERROR_FUNCMETHOD + "GetTallyCompList" + MessageConstants.ERROR_CLASSNAME + "GST_TallyCompList" + MessageConstants.ERROR_PROJECT + "GST");
                    // Setting None makes the loop test fail, so a general error is shown once and
                    // the empty DataSet is returned.
                    dbDialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dbDialogResult == DialogResult.Retry);
            return dbsResult;
        }

        public bool RemoveGST_TallyCompList(ArrayList Id, out BrasatiaException.BrasatiaException webexception)
        {
            bool IsRemoved = false;
            webexception = BrasatiaException.BrasatiaException.Default;

            do
            {
                try
                {
                    #region Actual Code

                    bool bConnectionFlag = dalc.ConnectToDB(remoteClient, bll_UtilFunction.ClientDBName);

                    #region Call to the RemoveGST_TallyCompList function
                    // Id is an ArrayList handed straight to the data layer, so several entries can
                    // go in one call. Its contents are not checked here.
                    IsRemoved = DALC_GST_TallyCompList.RemoveGST_TallyCompList(remoteClient, Id, ref webexception);
                    #endregion

                    dalc.CloseConnection(remoteClient);

                    #endregion Actual Code
                }
                catch (System.Net.Sockets.SocketException sockexc)
                {
                    dbDialogResult = FormUtils.AskRetryExceptionMsg(this);
                    if (dbDialogResult == DialogResult.Retry)
                    {
                        dbDialogResult = DialogResult.Retry;
                    }
                    else
                        FormUtils.EnableAbortException(this);
                    // continue goes to the loop test: Retry runs the removal again, and any other
                    // answer returns false.
                    continue;
                }
                catch (Exception exc)
                {
                    DialogResult dbExceptionResult = FormUtils.ExceptionMessage(this, exc, MessageConstants.ERROR_FUNCMETHOD + "RemoveGST_TallyCompList" + MessageConstants.ERROR_CLASSNAME + "GST_TallyCompList" + MessageConstants.ERROR_PROJECT + "GST");
                    dbDialogResult = DialogResult.None;
                    continue;
                }
                // Reached only after the try block completes, so one successful removal ends the
                // loop without reading dbDialogResult.
                break;
            } while (dbDialogResult == DialogResult.Retry);
            return IsRemoved;
        }

        #endregion Methods 
    }
}
