/*
 * Collects amended B2CS records and sends them to the data layer as one serialized batch, and
 * loads one month's data for an assessee and premise. AddGst_B2CSA attaches DataGST_b2csa to the
 * private ObjEPC, and AddB2CSARecord moves ObjEPC into lstEPC. After that, InsertB2CSA sends
 * lstEPC through objDAC_B2CSA. Both data methods retry through the shared Result field. Here a
 * general error stores the message box's answer, so that dialog can also trigger a retry.
 */
using GSTEntity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using BrasatiaException;

namespace GSTBLL
{
    public partial class GST_B2CSAmmdended_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException _exception;
        /// <summary>
        /// Decides whether a loop repeats. In this class it can hold the answer from either the
        /// server prompt or the general error message.
        /// </summary>
        System.Windows.Forms.DialogResult Result;
        private List<EntityPChild> lstEPC;
        /// <summary>
        /// Because this is private, callers can fill it only through AddGst_B2CSA.
        /// </summary>
        private EntityPChild ObjEPC;

        public GST_B2CSAmmdended DataGST_b2csa;

        public GST_B2CSAmmdended_BLL()
        {
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataGST_b2csa = new GST_B2CSAmmdended();
        }
        public void AddGst_B2CSA()
        {
            bll_Util.AddObjectToParentEPC(ObjEPC, DataGST_b2csa);
            // A new entity is assigned so the next record is written into a fresh object rather
            // than the one just attached.
            DataGST_b2csa = new GST_B2CSAmmdended();
        }
        public void AddB2CSARecord()
        {
            bll_Util.AddObjectEPC_To_EPCCollection(lstEPC, ObjEPC);
            // ObjEPC is replaced after it joins the batch, so the next AddGst_B2CSA starts a new
            // record.
            ObjEPC = new EntityPChild();
        }
        /// <summary>
        /// The batch is cleared after a successful insert, so a second call on the same instance
        /// does not send the earlier records again.
        /// </summary>
        public Boolean InsertB2CSA(out BrasatiaException.BrasatiaException webexception)
        {
            Boolean Result1 = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Serializing first means the bytes sent on each retry reflect lstEPC as it
                    // stands at that attempt.
                    byte[] byteArray = bll_Util.ObjectToByteArray(lstEPC);
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    Result1 = objDAC_B2CSA.Insert(remoteClient, byteArray, out webexception);
                    if (Result1)
                    {
                        lstEPC.Clear();
                    }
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
                    // The message box's answer is stored directly, so a Retry answer runs the
                    // insert again and any other answer ends the loop.
                    Result = bll_UtilFunction.ShowMessageNew(this, ex, GSTMessages.InsertMsg);
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }
        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // This empty DataSet is returned when no attempt succeeds.
            DataSet Result1 = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    Boolean flag = remoteClient.Connect(ClientDBName);
                    // Fyear and MonthId go through unchanged with the assessee and premise ids,
                    // and the data layer chooses the rows.
                    Result1 = objDAC_B2CSA.GetCurrentMonthData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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
                    // As in the insert, a Retry answer from this dialog reloads the month and any
                    // other answer stops with the empty DataSet.
                    Result = bll_UtilFunction.ShowMessageNew(this, ex, GSTMessages.DataLoadMsg);
                    continue;
                }
                break;
            } while (Result == System.Windows.Forms.DialogResult.Retry);
            return Result1;
        }
    }
}
