/*
 * Batches B2CS records for a single insert and loads one month's B2CS data for an assessee and
 * premise. AddGst_B2CS attaches DataGST_b2cs to ObjEPC, and AddB2CSRecord moves ObjEPC into
 * lstEPC. InsertB2CS then serializes lstEPC and sends it through objDAC_B2CS, clearing it on
 * success. Each data call connects remoteClient, calls the data layer and disconnects, in a loop
 * governed by the Result field. That field takes either the server prompt's answer or the error
 * message's answer.
 */
using GSTEntity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using BrasatiaException;

namespace GSTBLL
{
    public partial class GST_B2CS_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException _exception;
        /// <summary>
        /// This is set by a catch before each while test, so it never carries a retry into a call
        /// that succeeds.
        /// </summary>
        System.Windows.Forms.DialogResult Result;
        private List<EntityPChild> lstEPC;
        /// <summary>
        /// Private, so records reach it only through AddGst_B2CS and leave it only through
        /// AddB2CSRecord.
        /// </summary>
        private EntityPChild ObjEPC;

        public GST_B2CS DataGST_b2cs;

        public GST_B2CS_BLL()
        {
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataGST_b2cs = new GST_B2CS();
        }
        public void AddGst_B2CS()
        {
            bll_Util.AddObjectToParentEPC(ObjEPC, DataGST_b2cs);
            // The entity is replaced after attaching, so later edits build the next record instead
            // of changing the attached one.
            DataGST_b2cs = new GST_B2CS();
        }
        public void AddB2CSRecord()
        {
            bll_Util.AddObjectEPC_To_EPCCollection(lstEPC, ObjEPC);
            // A fresh ObjEPC means the record just batched is not touched by the next AddGst_B2CS.
            ObjEPC = new EntityPChild();
        }
        /// <summary>
        /// lstEPC is cleared after a successful insert, so a repeated insert on this instance does
        /// not send the earlier records again.
        /// </summary>
        public Boolean InsertB2CS(out BrasatiaException.BrasatiaException webexception)
        {
            Boolean Result1 = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // The batch is serialized before Connect, so a serialization failure is
                    // handled by the general catch without a connection being made.
                    byte[] byteArray = bll_Util.ObjectToByteArray(lstEPC);
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDAC_B2CS.Insert(remoteClient, byteArray, out webexception);
                    if (Result1)
                    {
                        lstEPC.Clear();
                    }
                    remoteClient.Disconnect();
                }
                catch (System.Net.Sockets.SocketException ex1)
                {
                    // A Yes answer is mapped to Retry so the while test repeats the attempt. Any
                    // other answer calls ExitToApplication.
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
                    // The dialog's own answer decides the loop. Retry resends the batch, and
                    // anything else returns Result1, which is still false.
                    Result = diares;
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }
        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet Result1 = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    // The month is identified by Fyear and MonthId, and both are passed through
                    // unchanged.
                    Result1 = objDAC_B2CS.GetCurrentMonthData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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
                    // A Retry answer here reloads, and any other answer returns the empty DataSet
                    // created above.
                    Result = diares;
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }
    }
}
