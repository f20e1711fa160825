/*
 * Collects EntityPChild records from Gst_AdvAdjBulk data and, through GST_AdvAdjBulk_DAL, sends
 * them in one insert or reads a month's rows. AddDataToParent both maps the entity and appends the
 * working record, because it calls the private AddDatatoLstEPC itself. The fresh entity comes from
 * GST_AdvanceAdjustBulkUploadNmn_DAL, while insert and read go to GST_AdvAdjBulk_DAL. The insert
 * clears the list only when the DAL reports success. Both remote methods repeat their body only
 * while the shared res field equals Retry.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using System.Net.Sockets;

using BrasatiaException;
using GSTEntity;
 
namespace GSTBLL
{
    /// <summary>
    /// Class GST_AdvAdjBulk_BLL 
    /// </summary>
    public class GST_AdvAdjBulk_BLL:bll_UtilFunction
    {
        #region Local variable declaration
        BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Last dialog answer, shared by both remote methods and not reset when they start.
        /// </summary>
        DialogResult res;
        /// <summary>
        /// Private queue. Records enter only through AddDataToParent and leave only through the
        /// Clear after a successful insert.
        /// </summary>
        List<GSTEntity.EntityPChild> lstEPC;
        GSTEntity.EntityPChild objEPC;

        /// <summary>
        /// object GSTEntity.Gst_AdvAdjBulk  DataGst_advadjbulk
        /// </summary>
        /// <remarks></remarks>
        public GSTEntity.Gst_AdvAdjBulk DataGst_advadjbulk;
     
       #endregion

        #region Constructor Method
        /// <summary>
        /// Initializes a new instance of the <see cref="GST_AdvAdjBulk_BLL"/> class.
        /// </summary>
        public GST_AdvAdjBulk_BLL()
        {
            // On a new instance the queue is empty, so an insert before any AddDataToParent
            // serializes an empty list.
            lstEPC = new List<GSTEntity.EntityPChild>();
            objEPC = new GSTEntity.EntityPChild();
            DataGst_advadjbulk = new GSTEntity.Gst_AdvAdjBulk();
        }
        #endregion

        #region Functions
        /// <summary>
        /// Function AddDataToParent
        /// </summary>
        public void AddDataToParent()
        {
            // Maps with the caller's values before the entity is replaced on the next line.
            gstMapper.Map(objEPC, DataGst_advadjbulk, gstMapper.MappingForm.Bll);
            // The fresh entity comes from a different DAL class from the one used for insert and
            // read.
            DataGst_advadjbulk = gstRef.DataBll.GST_AdvanceAdjustBulkUploadNmn_DAL.GST_AdvAdjBulkTable();
            // Appends straight away, so each AddDataToParent call queues exactly one hand-over of
            // objEPC.
            AddDatatoLstEPC();

        }

        /// <summary>
        /// Function AddDatatoLstEPC
        /// </summary>
        private  void AddDatatoLstEPC()
        {
            // Passes the queue and the working record to AddedData.
            gstRef.BLL.AddedData.AddData(lstEPC, objEPC);
            // A new clone replaces the record that was just handed over, so the next mapping uses
            // a separate instance.
            objEPC = gstRef.Utility.GetCloneObject.Clone_EntityPChild();
        }

        /// <summary>
        /// Function InsertAdjadvBulk
        /// </summary>
        public bool InsertAdjadvBulk(out BrasatiaException.BrasatiaException webexception)
        {
            bool status = gstRef.Utility.GSTConstVariables.False;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Serialized first. The queue is only changed below, once the DAL result is
                    // known.
                    byte[] XmlBytes = gstRef.Serialization.SerializeObject.XmlObjGST_SerializeToBy(lstEPC);
                    bool check;
                    check = gstRef.BLL.BLL_TransactionalDBSetting.IsDBConfigSet(remoteClient, ClientDBName);

                    status = gstRef.DataBll.GST_AdvAdjBulk_DAL.InsertTransactionData(remoteClient,XmlBytes, out webexception);
                    // On a false result the records stay queued and are resent by the next insert.
                    if (status)
                    {
                        lstEPC.Clear();
                    }
                    gstRef.DataBll.bll_TransactionalBLLMethods.RollBackTransaction(remoteClient);
                    break;
                }
                catch (SocketException sockEx)
                {
                    // Yes becomes OK and ends the loop. Other answers call CloseApplication, and
                    // Retry also reruns the try body.
                    res = gstRef.BLL.BasicMethods.ErrorMsg(this, sockEx);
                    if (res == DialogResult.Yes)
                    {
                        res = DialogResult.OK;
                    }
                    else
                    {
                        gstRef.BLL.BasicMethods.CloseApplication(this);
                    }
                }
                catch (Exception ex)
                {
                    gstRef.BLL.BasicMethods.BrasatiaExceptionHandler(this, ex, gstRef.BLL.GlobalDec.str("Error"));
                }
            } while (res == DialogResult.Retry);
            return status;
        }

        /// <summary>
        /// Function GetCurrentMonthDataOFAdjadvBulk
        /// </summary>
        /// <param name="AssesseeId">param type long</param>
        /// <param name="PremiseId">param type long</param>
        /// <param name="Fyear">param type int</param>
        /// <param name="MonthId">param type int</param>
        /// <param name="webexception">param type BrasatiaException.BrasatiaException</param>
        /// <returns>ReturnType DataSet</returns>
        public DataSet GetCurrentMonthDataOFAdjadvBulk(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet status = gstRef.Utility.GSTConstVariables.NullDataset;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool check;
                    check = gstRef.BLL.BLL_TransactionalDBSetting.IsDBConfigSet(remoteClient, ClientDBName);
                   
                    // Filters by AssesseeId, PremiseId, Fyear and MonthId, in that order, as the
                    // DAL expects.
                    status = gstRef.DataBll.GST_AdvAdjBulk_DAL.GetData(remoteClient,AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    gstRef.DataBll.bll_TransactionalBLLMethods.RollBackTransaction(remoteClient);
                    break;
                }
                catch (SocketException sockEx)
                {
                    res = gstRef.BLL.BasicMethods.ErrorMsg(this, sockEx);
                    if (res == DialogResult.Yes)
                    {
                        res = DialogResult.OK;
                    }
                    else
                    {
                        gstRef.BLL.BasicMethods.CloseApplication(this);
                    }
                }
                catch (Exception ex)
                {
                    gstRef.BLL.BasicMethods.BrasatiaExceptionHandler(this, ex, gstRef.BLL.GlobalDec.str("GetData"));
                }
            } while (res == DialogResult.Retry);
            // The DAL dataset, or the NullDataset default if the try body threw.
            return status;
        }
        #endregion
    }
}
