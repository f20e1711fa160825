/*
 * Collects ITC reversal records into a batch and saves the whole batch in one database call. A
 * caller fills DataEntGST_ITC_ReversalR2 and calls AddDataEntGST_ITC_ReversalR2_ToObjEPC_Parent to
 * copy it into ObjEPC. It then calls AddObjEPC_TolstEPC to append ObjEPC to lstEPC, and repeats
 * for each record before calling Insert. Insert compresses the list, opens a connection, passes
 * the bytes to the data layer and closes the connection. It clears the list only after the data
 * layer reports success.
 */
#region Using Directives

using System;
using System.Collections.Generic;
using System.Windows.Forms;
using GSTEntity;
using GSTDALC;
using BrasatiaException;
using GSTUtility;

#endregion

namespace GSTBLL
{
    public partial class GST_ITC_ReversalR2_BLL : bll_UtilFunction
    {
        #region Fields (5) 

        private BrasatiaException.BrasatiaException dbException;
        private DialogResult dbDialogResult;
        /// <summary>
        /// The record being assembled. It is replaced with a fresh empty instance each time it is
        /// appended to lstEPC.
        /// </summary>
        public EntityPChild ObjEPC;
        private List<EntityPChild> lstEPC;
        public GST_ITC_ReversalR2 DataEntGST_ITC_ReversalR2;

        #endregion Fields 

        #region Constructors (1) 

        public GST_ITC_ReversalR2_BLL()
        {
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataEntGST_ITC_ReversalR2 = new GST_ITC_ReversalR2();
        }

        #endregion Constructors 

        #region Methods (3) 

        // Public Methods (3) 

        public void AddDataEntGST_ITC_ReversalR2_ToObjEPC_Parent()
        {
            BLLDataProvider.SetDataInEntity(ObjEPC, this.DataEntGST_ITC_ReversalR2);
            // The data object is reset after each copy, so the next record starts from an empty
            // instance from the data layer.
            DataEntGST_ITC_ReversalR2 = dalc.GetEmptyGST_ITC_ReversalR2();
        }

        public void AddObjEPC_TolstEPC()
        {
            GenFunc.AddObjectToCollection<EntityPChild>(lstEPC, ObjEPC);
            // A new ObjEPC is taken so the next record is built in a separate object from the one
            // just queued.
            ObjEPC = dalc.GetEmptyEntityPChild();
        }

        public bool Insert(out BrasatiaException.BrasatiaException webexception)
        {
            bool bResult = false;
            webexception = BrasatiaException.BrasatiaException.Default;

            do
            {
                try
                {
                    // The whole list goes out as one compressed buffer, so a single call carries
                    // every queued record.
                    Byte[] byBufferObjects = GenFunc.CompressToBuffer(lstEPC);
                    bool bConnectionFlag = dalc.ConnectToDB(remoteClient, bll_UtilFunction.ClientDBName);

                    bResult = DALC_GST_ITC_ReversalR2.Insert(remoteClient, byBufferObjects, ref webexception);
                    if (bResult)
                    {
                        // Clearing only on success keeps the records queued after a false result
                        // or an exception, so a retry or a later Insert sends them again.
                        lstEPC.Clear();
                    }

                    dalc.CloseConnection(remoteClient);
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
                    // In a do-while, continue jumps to the loop test. Retry runs the body again;
                    // any other choice ends the loop and returns false.
                    continue;
                }
                catch (Exception exc)
                {
                    DialogResult dbExceptionResult = FormUtils.ExceptionMessage(this, exc, MessageConstants.ERROR_FUNCMETHOD + "Insert" + MessageConstants.ERROR_CLASSNAME + "GST_ITC_ReversalR2" + MessageConstants.ERROR_PROJECT + "GST");
                    dbDialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dbDialogResult == DialogResult.Retry);
            return bResult;
        }

        #endregion Methods 
    }
}
