/*
 * Queues EntityPChild records built from GST_AdjustmentofOffsetLiability data and sends them to
 * GST_AdjustmentofOffsetLiability_DAL, or reads saved rows back by month. A record takes two
 * calls. The long-named mapping method maps the entity and replaces it from the DAL, then
 * AddObjEPC_TolstEPC appends the public working record ObjEPC to the private LstEPC. The insert
 * method does not ask IsDBConfigSet as the read method does. Instead it assigns remoteClient from
 * a clone helper, and it clears LstEPC only after the DAL reports success. Both remote methods
 * loop on the shared invaliddialogresult field.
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
    /// Class GST_AdjustmentofOffsetLiability_BLL 
    /// </summary>
    public class GST_AdjustmentofOffsetLiability_BLL:bll_UtilFunction
    {
        #region Local variable declaration

        private BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Dialog answer shared by both remote methods and not reset on entry. A stored Retry keeps
        /// a loop going.
        /// </summary>
        private DialogResult invaliddialogresult;
        /// <summary>
        /// object GSTEntity.EntityPChild  ObjEPC
        /// </summary>
        /// <remarks></remarks>
        public GSTEntity.EntityPChild ObjEPC;
        /// <summary>
        /// Private queue. Only AddObjEPC_TolstEPC adds to it, and only a successful insert empties
        /// it.
        /// </summary>
        private List<GSTEntity.EntityPChild> LstEPC;
        /// <summary>
        /// object GSTEntity.GST_AdjustmentofOffsetLiability  DataEntGST_AdjustmentofOffsetLiability
        /// </summary>
        /// <remarks></remarks>
        public GSTEntity.GST_AdjustmentofOffsetLiability DataEntGST_AdjustmentofOffsetLiability;
        #endregion

        #region Constructor Method
        /// <summary>
        /// Initializes a new instance of the <see cref="GST_AdjustmentofOffsetLiability_BLL"/> class.
        /// </summary>
        public GST_AdjustmentofOffsetLiability_BLL()
        {
            LstEPC = new List<EntityPChild>();
            ObjEPC = new GSTEntity.EntityPChild();
            DataEntGST_AdjustmentofOffsetLiability = new GSTEntity.GST_AdjustmentofOffsetLiability();
        }
        #endregion

        #region Functions
        /// <summary>
        /// Function AddDataEntGST_AdjustmentofOffsetLiability_ToObjEPC_Parent
        /// </summary>
        public void AddDataEntGST_AdjustmentofOffsetLiability_ToObjEPC_Parent()
        {
            // Maps before the entity is replaced, so the caller's values are the ones used.
            gstMapper.Map(ObjEPC, DataEntGST_AdjustmentofOffsetLiability, gstMapper.MappingForm.Bll);
            // A fresh entity from the DAL. A reference the caller kept still points at the old
            // one.
            DataEntGST_AdjustmentofOffsetLiability = gstRef.DataBll.GST_AdjustmentofOffsetLiability_DAL.
                GST_AdjustmentofOffsetLiability();
        }

        /// <summary>
        /// Function AddObjEPC_TolstEPC
        /// </summary>
        public void AddObjEPC_TolstEPC()
        {
            // ObjEPC is public, so callers may also set it directly. Whatever object it refers to
            // at this point is what goes to the list.
            gstRef.BLL.AddedData.AddData(LstEPC, ObjEPC);
            // Replaced after the hand-over so the next record is a separate instance from the one
            // just queued.
            ObjEPC =gstRef.Utility.GetCloneObject.Clone_EntityPChild();
        }

        /// <summary>
        /// Function InsertAdjustmentOfOffsetLiabilityRegister
        /// </summary>
        public bool InsertAdjustmentOfOffsetLiabilityRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool Status = gstRef.Utility.GSTConstVariables.False;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // The queue is serialized before the connection value is set, so a
                    // serialization failure reaches the generic catch without any remote call.
                    byte[] XmlBytes = gstRef.Serialization.SerializeObject.XmlObjGST_SerializeToBy(LstEPC);
                    // Assigns remoteClient from Clone_ConThreadKeeprGet before the DAL call. The
                    // same value is then passed to RollBackTransaction.
                    remoteClient = gstRef.Utility.GetCloneObject.Clone_ConThreadKeeprGet();
                    Status = gstRef.DataBll.GST_AdjustmentofOffsetLiability_DAL.InsertTransactionData(remoteClient, XmlBytes, out webexception);
                    // Clearing only on success means a false result leaves the records queued for
                    // the next insert.
                    if (Status)
                    {
                        LstEPC.Clear();
                    }
                    gstRef.DataBll.bll_TransactionalBLLMethods.RollBackTransaction(remoteClient);
                    break;
                }
                catch (SocketException sockEx)
                {
                    // Yes becomes OK and ends the loop. Other answers call CloseApplication, and
                    // Retry also reruns the whole try body.
                    invaliddialogresult = gstRef.BLL.BasicMethods.ErrorMsg(this, sockEx);
                    if (invaliddialogresult == DialogResult.Yes)
                    {
                        invaliddialogresult = DialogResult.OK;
                    }
                    else
                    {
                        gstRef.BLL.BasicMethods.CloseApplication(this);
                    }
                }
                catch (Exception ex)
                {
                    gstRef.BLL.BasicMethods.BrasatiaExceptionHandler(this, ex, gstRef.BLL.GlobalDec.str("GetAdjustmentOfITCData"));
                }
            } while (invaliddialogresult == DialogResult.Retry);
            return Status;
        }

        /// <summary>
        /// Function GetAdjustmentofOffsetLiabilityList
        /// </summary>
        /// <param name="Assesseeid">param type double</param>
        /// <param name="PremiseId">param type double</param>
        /// <param name="Fyear">param type int</param>
        /// <param name="MonthId">param type int</param>
        /// <param name="webexception">param type BrasatiaException.BrasatiaException</param>
        /// <returns>ReturnType DataSet</returns>
        public DataSet GetAdjustmentofOffsetLiabilityList(double Assesseeid, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Ids arrive as double rather than Int64 as in the sibling classes, and are passed to
            // the DAL as given.
            DataSet Status = gstRef.Utility.GSTConstVariables.NullDataset;
            // webexception is ref but is replaced here, so the caller's incoming value is not
            // used.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool check;
                    check = gstRef.BLL.BLL_TransactionalDBSetting.IsDBConfigSet(remoteClient, ClientDBName);

                    // The DAL takes Fyear before MonthId. The rollback follows only when this call
                    // returns normally.
                    Status = gstRef.DataBll.GST_AdjustmentofOffsetLiability_DAL.GetData(remoteClient,Assesseeid, PremiseId, Fyear, MonthId, out webexception);
                    gstRef.DataBll.bll_TransactionalBLLMethods.RollBackTransaction(remoteClient);
                    break;
                }
                catch (SocketException sockEx)
                {
                    invaliddialogresult = gstRef.BLL.BasicMethods.ErrorMsg(this, sockEx);
                    if (invaliddialogresult == DialogResult.Yes)
                    {
                        invaliddialogresult = DialogResult.OK;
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
            } while (invaliddialogresult == DialogResult.Retry);
            // The DAL dataset, or the NullDataset default after a caught exception.
            return Status;
        }
        #endregion
    }
}
