/*
 * Queues map-state rows for upload and reads the mapped states back. A caller fills
 * Data_gst_MapState, calls Add_MapState to wrap it into Parent, then calls AddObj_MapState to
 * append Parent to List_MapState. Insert then compresses the whole list into one byte payload for
 * GST_MapState_DALC. Each database call sits between GetTransaction and CommitTransaction on the
 * inherited remoteClient, inside a loop that lets the user retry after a SocketException. The
 * dialogResult field carries the user's answer from the catch block to the loop test.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Net.Sockets;
using System.Windows.Forms;
using BrasatiaException;
using GSTDALC;
using System.Runtime.Remoting.Messaging;
using GSTEntity;
using GSTUtility;


namespace GSTBLL
{
    public partial class GST_MapState_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException Webtelexception = null;

        public EntityPChild Parent;
        /// <summary>
        /// Rows waiting for Insert, one EntityPChild per AddObj_MapState call, kept in call order.
        /// </summary>
        List<EntityPChild> List_MapState = null;
        public GST_MapState Data_gst_MapState;
        /// <summary>
        /// Shared by Insert and GetMappedStates. The loop test reads it only after a catch block
        /// has set it, because a successful attempt leaves the loop through break.
        /// </summary>
        DialogResult dialogResult;

        public GST_MapState_BLL()
        {
            Parent = new EntityPChild();
            List_MapState = new List<EntityPChild>();
            this.Data_gst_MapState = new GST_MapState();
        }
        public void Add_MapState()
        {
            // If this runs twice before AddObj_MapState, both data objects are passed to the same
            // Parent.
            EntityPChild.InitilizeDataEntityPChild(Parent, this.Data_gst_MapState);
            // A new object is assigned so that values set for the next row go to a fresh instance
            // and not to the one just passed to Parent.
            Data_gst_MapState = new GST_MapState();
        }
        public void AddObj_MapState()
        {
            EntityPChild.AddListobjR(List_MapState, Parent);
            // Parent is replaced only after it is appended, so the next Add_MapState fills a new
            // wrapper. Calling AddObj_MapState twice in a row appends a wrapper that received no
            // data.
            Parent = new EntityPChild();
        }

        /// <summary>
        /// Sends every queued row in one compressed payload inside one transaction. If no attempt
        /// completes, the initial eGST_Transaction.KOD value is returned. The queue is cleared after
        /// a successful insert, so a second call does not send the same rows again.
        /// </summary>
        public bool Insert(out BrasatiaException.BrasatiaException webexception)
        {
            bool blnRetVal = Convert.ToBoolean(eGST_Transaction.KOD);
            webexception = new BrasatiaException.BrasatiaException();
            // On a network failure the user is asked whether to retry. Any other error is shown in
            // a message box and ends the loop. The loop repeats only while dialogResult is Retry.
            do
            {
                try
                {
                    // The payload is rebuilt from the list on every attempt, so a retried attempt
                    // sends whatever the list holds at that moment.
                    byte[] CompValue = GSTEntity.EntityPChild.CompressEntity(List_MapState);

                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);

                    blnRetVal = GST_MapState_DALC.Insert(remoteClient, CompValue, ref webexception);
                    if (blnRetVal)
                    {
                        List_MapState.Clear();
                    }

                    // The commit runs only when the DALC call returns without throwing. An
                    // exception skips it and goes to a catch block.
                    CommitTransaction(remoteClient);

                }
                catch (SocketException)
                {
                    dialogResult = this.ShowHISTABETPlusExceptionMSG();
                    if (dialogResult == DialogResult.Yes)
                    {
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {

                        this.HandleSocketException();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dlr = MessageBox.Show(ex.Message, StringConstant.ErrorMsg);
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dialogResult == DialogResult.Retry);

            return blnRetVal;
        }


        /// <summary>
        /// Function: Get Map States
        /// </summary>

        public DataSet GetMappedStates(out BrasatiaException.BrasatiaException webexception)
        {
            // Starts as an empty DataSet, and the caller gets this empty DataSet if no attempt
            // completes.
            DataSet retDataSet = new DataSet();
            // The out parameter gets a fresh instance before the loop. The DALC call receives it
            // by ref and may fill it.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);
                    // On a retry the whole transaction is opened again, and the result of the last
                    // attempt that completes replaces this value.
                    retDataSet = GST_MapState_DALC.get_Mapped_States(remoteClient, ref webexception);
                    CommitTransaction(remoteClient);

                }
                catch (SocketException)
                {
                    dialogResult = this.ShowHISTABETPlusExceptionMSG();
                    if (dialogResult == DialogResult.Yes)
                    {
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {

                        this.HandleSocketException();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dlr = MessageBox.Show(ex.Message, StringConstant.ErrorMsg);
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dialogResult == DialogResult.Retry);

            return retDataSet;
        }


    }
}
