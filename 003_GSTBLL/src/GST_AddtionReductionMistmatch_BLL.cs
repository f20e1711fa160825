/*
 * Collects EntityPChild records for GSTR_AdditionReductionMismatchR2 data and sends them to
 * GST_AddtionReductionMistmatch_DAL, or reads them back by month. Building a record takes two
 * calls. Add_AddtionReduction maps and resets the entity, then Add_AddtionReductionRecords appends
 * the working record to the private list and starts a new one. InsertAddtionReductionMismatch
 * serializes that list in one DAL call and empties it only when the DAL reports success, so a
 * failed insert keeps the records for another attempt. The shared res field drives the retry loop
 * in both remote methods.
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
    /// Class GST_AddtionReductionMistmatch_BLL 
    /// </summary>
    public class GST_AddtionReductionMistmatch_BLL:bll_UtilFunction
    {
        #region Local variable declaration

        private BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Last answer from the socket-error dialog. Both remote methods share it and neither
        /// resets it when they start.
        /// </summary>
        private DialogResult res;
        /// <summary>
        /// Private, so records reach it only through Add_AddtionReductionRecords and leave it only
        /// through the Clear after a successful insert.
        /// </summary>
        private List<GSTEntity.EntityPChild> ObjlstEPC;
        private GSTEntity.EntityPChild ObjEPC;
        /// <summary>
        /// object GSTEntity.GSTR_AdditionReductionMismatchR2 Datagst_addtionreductionmismatch
        /// </summary>
        /// <remarks></remarks>
        public GSTEntity.GSTR_AdditionReductionMismatchR2 Datagst_addtionreductionmismatch;
     
        #endregion


        #region Constructor Method
        public GST_AddtionReductionMistmatch_BLL()
        {
            ObjEPC = new GSTEntity.EntityPChild();
            ObjlstEPC = new List<GSTEntity.EntityPChild>();
            Datagst_addtionreductionmismatch = new GSTEntity.GSTR_AdditionReductionMismatchR2();

        }
        #endregion


        #region Functions
        /// <summary>
        /// Function Add_AddtionReduction
        /// </summary>
        public void Add_AddtionReduction()
        {
            // Mapping comes before the entity is swapped, so it sees the caller's values.
            gstMapper.Map(ObjEPC, Datagst_addtionreductionmismatch, gstMapper.MappingForm.Bll);
            // The replacement comes from the DAL. A caller that kept a reference to the old entity
            // still sees its own values.
            Datagst_addtionreductionmismatch = gstRef.DataBll.GST_AddtionReductionMistmatch_DAL.
                AdditionReductionMismatch();
        }

        /// <summary>
        /// Function Add_AddtionReductionRecords
        /// </summary>
        public void Add_AddtionReductionRecords()
        {
            // Hands over the working record. If Add_AddtionReduction was not called since the last
            // append, this is the clone made at the end of the previous call, with no mapping
            // applied.
            gstRef.BLL.AddedData.AddData(ObjlstEPC, ObjEPC);
            // Replaced after the hand-over so the list and the next record use different
            // instances.
            ObjEPC = gstRef.Utility.GetCloneObject.Clone_EntityPChild();
        }

        /// <summary>
        /// Function InsertAddtionReductionMismatch
        /// </summary>
        public bool InsertAddtionReductionMismatch(out BrasatiaException.BrasatiaException webexception)
        {
            bool status = gstRef.Utility.GSTConstVariables.False;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Serialized before any remote call. The list itself is not touched until the
                    // DAL result is known.
                    byte[] XmlBytesData = gstRef.Serialization.SerializeObject.XmlObjGST_SerializeToBy(ObjlstEPC);
                    bool check;
                    check = gstRef.BLL.BLL_TransactionalDBSetting.IsDBConfigSet(remoteClient, ClientDBName);
                    status = gstRef.DataBll.GST_AddtionReductionMistmatch_DAL.InsertTransactionData(remoteClient, XmlBytesData, out webexception);
                    // Clearing only on success stops the same records from going out again with
                    // the next insert, while a false result leaves them in place.
                    if (status)
                    {
                        ObjlstEPC.Clear();
                    }
                    gstRef.DataBll.bll_TransactionalBLLMethods.RollBackTransaction(remoteClient);
                    break;
                }
                catch (SocketException sockEx)
                {
                    res = gstRef.BLL.BasicMethods.ErrorMsg(this, sockEx);
                    // Yes becomes OK and ends the loop. Any other answer reaches CloseApplication,
                    // and Retry also repeats the try body.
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
        /// Function GetData
        /// </summary>
        /// <param name="AssesseeId">param type long</param>
        /// <param name="PremiseId">param type long</param>
        /// <param name="MonthId">param type int</param>
        /// <param name="Fyear">param type int</param>
        /// <param name="webexception">param type BrasatiaException.BrasatiaException</param>
        /// <returns>ReturnType DataSet</returns>
        public DataSet GetData(Int64 AssesseeId, Int64 PremiseId, int MonthId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet status = gstRef.Utility.GSTConstVariables.NullDataset;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool check;
                    check = gstRef.BLL.BLL_TransactionalDBSetting.IsDBConfigSet(remoteClient, ClientDBName);

                    // Unlike the GST_9 classes, this read also filters by MonthId, passed between
                    // PremiseId and Fyear.
                    status = gstRef.DataBll.GST_AddtionReductionMistmatch_DAL.GetData(remoteClient,AssesseeId, PremiseId, MonthId, Fyear, out webexception);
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
            // The NullDataset default comes back when the try body threw.
            return status;
        }

        #endregion
    }
}
