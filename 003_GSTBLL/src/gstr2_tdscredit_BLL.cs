/*
 * Builds a list of gstr2_tdscredit records and sends it to the remote client, serialized to bytes,
 * for insert or update. A caller fills DataEntgstr2_tdscredit and calls
 * AddDataEntgstr2_tdscredit_ToObjEPC_Parent to attach it to ObjEPC. AddObjEPC_TolstEPC then queues
 * that record, and Insert or Update sends every queued record. Both sends retry after a socket
 * error while the user chooses Retry.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using GSTEntity;
using GSTDALC;
using GSTUtility;
using BrasatiaException;
using Services;

namespace GSTBLL
{
    public partial class gstr2_tdscredit_BLL : bll_UtilFunction
    {
        private BrasatiaException.BrasatiaException webexception;
        private DialogResult result;
        /// <summary>
        /// Public, so a caller can also set the record in progress directly. AddObjEPC_TolstEPC
        /// replaces it after queuing it.
        /// </summary>
        public EntityPChild ObjEPC;
        /// <summary>
        /// Queue sent by Insert and Update. Nothing here removes entries, so a second send from the
        /// same instance includes the earlier records too.
        /// </summary>
        List<EntityPChild> lstEPChildParent;
        public gstr2_tdscredit DataEntgstr2_tdscredit;

        public gstr2_tdscredit_BLL()
            : base()
        {
            lstEPChildParent = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataEntgstr2_tdscredit = new gstr2_tdscredit();
        }
        public void AddDataEntgstr2_tdscredit_ToObjEPC_Parent()
        {
            // Attach the filled entity to the record in progress, then take a new one from
            // TdsCreditFactory so later edits go into a separate object.
            EntityMapper.AddObjToParent(ObjEPC, DataEntgstr2_tdscredit);
            DataEntgstr2_tdscredit = TdsCreditFactory.GetgstTDSToalDataTable();
        }

        public void AddObjEPC_TolstEPC()
        {
            // Queue the record in progress and start another. Calling
            // AddDataEntgstr2_tdscredit_ToObjEPC_Parent after this attaches to the new record, not
            // the queued one.
            ListAppender.AddObjToList(lstEPChildParent, ObjEPC);
            ObjEPC = EmptyEntityRowFactory.GetNewEntityPChild();
        }
        /// <summary>
        /// The local bool result hides the DialogResult field, so the loop reads this.result. The
        /// out webexception hides the field too. The method returns false when no attempt
        /// completes.
        /// </summary>
        public bool Insert(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    // Serializing inside the try means each retry sends the list as it is at that
                    // attempt, and a serialization error is handled by the general catch.
                    Byte[] dataToCompress = EntityListSerializer.SerializeEntityListDS(lstEPChildParent);
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    result = TdsCreditInserter.Insertgstr2_tdscredit(remoteClient, dataToCompress, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    this.result = RetryPromptService.ShowErrorInsert(this);
                    if (this.result == DialogResult.Retry)
                    {
                        this.result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, CommonOperation.TasksToBeDone());
                    this.result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (this.result == DialogResult.OK);
            return result;
        }
        /// <summary>
        /// Same flow as Insert, but it sends to TdsCreditUpdater, and non-network errors use the
        /// fixed caption "GSTR2_TdsCredit" instead of TasksToBeDone.
        /// </summary>
        public bool Update(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    Byte[] dataToCompress = EntityListSerializer.SerializeEntityListDS(lstEPChildParent);
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    result = TdsCreditUpdater.Updategstr2_tdscredit(remoteClient, dataToCompress, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    this.result = RetryPromptService.ShowErrorInsert(this);
                    if (this.result == DialogResult.Retry)
                    {
                        this.result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, "GSTR2_TdsCredit");
                    // None ends the loop, so Update returns false after the error dialog.
                    this.result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (this.result == DialogResult.OK);
            return result;
        }
    }
}
