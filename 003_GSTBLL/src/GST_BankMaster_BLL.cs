/*
 * Builds a batch of bank-master records and sends it to the data layer, loads bank masters for an
 * assessee and premise, and sets a delete flag on one bank. AddGST_BankMaster attaches
 * DataGST_BankMaster to ObjEPC, and AddBankMasterRecord moves ObjEPC into BankMasterList.
 * InsertIntoBankMasterRegister then serializes the list and sends it. Each data call is wrapped in
 * a connect, call and disconnect loop driven by the Result field, which here also takes the answer
 * from the general error message.
 */
using GSTEntity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using BrasatiaException;
namespace GSTBLL
{
    public partial class GST_BankMaster_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException _exception;
        /// <summary>
        /// Read only by the while tests, and always after a catch has set it.
        /// </summary>
        System.Windows.Forms.DialogResult Result;

        /// <summary>
        /// This list is public, so callers can read or change the batch directly as well as through
        /// AddBankMasterRecord.
        /// </summary>
        public List<EntityPChild> BankMasterList;
        private EntityPChild ObjEPC;

        public GST_BankMaster DataGST_BankMaster;
        /// <summary>
        /// The constructor does not set this field, so it is null until a caller assigns it.
        /// </summary>
        public GST_Document DataGST_Document;
        public GST_BankMaster_BLL()
        {
            BankMasterList = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataGST_BankMaster = new GST_BankMaster();
        }
        public void AddGST_BankMaster()
        {
            bll_Util.AddObjectToParentEPC(ObjEPC, DataGST_BankMaster);
            // A new entity is assigned so the next record's values go into a new object.
            DataGST_BankMaster = new GST_BankMaster();

        }
        public void AddBankMasterRecord()
        {
            bll_Util.AddObjectEPC_To_EPCCollection(BankMasterList, ObjEPC);
            // ObjEPC is renewed so the record just added to BankMasterList is not changed by the
            // next AddGST_BankMaster.
            ObjEPC = new EntityPChild();
        }
        public Boolean InsertIntoBankMasterRegister(out BrasatiaException.BrasatiaException webexception)
        {
            Boolean Result1 = false;
            // Assigned before the loop so the out parameter has a value even if no data call
            // completes.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    byte[] byteArray = bll_Util.ObjectToByteArray(BankMasterList);
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDACGST_BankMaster.InsertBankMasterRegister(remoteClient, byteArray, out webexception);
                    // Nothing here clears BankMasterList, so its records remain after a successful
                    // insert. A later call sends them again unless the caller empties the list.
                    remoteClient.Disconnect();
                }
                catch (System.Net.Sockets.SocketException ex1)
                {
                    Result = bll_UtilFunction.ErrorForServerNotRunning(this);
                    if (Result == System.Windows.Forms.DialogResult.Yes)
                    {
                        Result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        bll_UtilFunction.ExitToApplication(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    System.Windows.Forms.DialogResult diares = bll_UtilFunction.ShowMessageNew(this, ex, GSTMessages.InsertMsg);
                    // The error dialog's answer is stored, so Retry resends the batch and any
                    // other answer returns false.
                    Result = diares;
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }
        public DataSet GetBankMasterData(Double Assesseeid, Double PremiseId, ref BrasatiaException.BrasatiaException webexception)

        {
            DataSet Result1 = new DataSet();
            // The ref argument is replaced before use, so whatever the caller passed in is never
            // read.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDACGST_BankMaster.GetBankMasterData(remoteClient, Assesseeid, PremiseId, out webexception);
                    remoteClient.Disconnect();
                }
                catch (System.Net.Sockets.SocketException ex1)
                {
                    Result = bll_UtilFunction.ErrorForServerNotRunning(this);
                    if (Result == System.Windows.Forms.DialogResult.Yes)
                    {
                        Result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        bll_UtilFunction.ExitToApplication(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    System.Windows.Forms.DialogResult diares = bll_UtilFunction.ShowMessageNew(this, ex, GSTMessages.DataLoadMsg);
                    // Retry from the dialog reloads, and otherwise the empty DataSet above is
                    // returned.
                    Result = diares;
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }
        /// <summary>
        /// Sends BankId and DelFlag to the data layer unchanged. Returns false unless the data
        /// layer reports success.
        /// </summary>
        public Boolean UpdateDelFlag(Int64 BankId, Int32 DelFlag, out BrasatiaException.BrasatiaException webexception)
        {
            Boolean Result1 = false;
            do
            {
                // Unlike the other methods, a new exception object is assigned on every pass, so a
                // retry starts without the previous attempt's value.
                webexception = new BrasatiaException.BrasatiaException();
                try
                {
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDACGST_BankMaster.UpdateDelFlag(remoteClient, BankId, DelFlag, out webexception);
                    remoteClient.Disconnect();
                }
                catch (System.Net.Sockets.SocketException ex1)
                {
                    Result = bll_UtilFunction.ErrorForServerNotRunning(this);
                    if (Result == System.Windows.Forms.DialogResult.Yes)
                    {
                        Result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        bll_UtilFunction.ExitToApplication(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    System.Windows.Forms.DialogResult diares = bll_UtilFunction.ShowMessageNew(this, ex, GSTMessages.DeleteMsg);
                    Result = diares;
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }
    }
}
