/*
 * Builds a list of EntityPChild records from GST_AdjustmentOfITC entries and passes it to
 * GST_AdjustmentOfITC_DAL. It also reads saved adjustments back, either by month or by a quarterly
 * value passed as text. Records are built in two steps. AddGST_AdjustmentOfITC maps the public
 * entity and replaces it from the DAL, then AddITCAdjustmentecord appends the working record to
 * the public AdjustmentOfITC_List. InsertAdjustmentOfITCRegister serializes the whole list in one
 * DAL call and does not clear it. The two read methods take webexception by ref but overwrite it
 * on entry, and all three remote methods share the resultdialog retry loop.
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
    /// Class GST_AdjustmentOfITC_BLL 
    /// </summary>
    public class GST_AdjustmentOfITC_BLL:bll_UtilFunction
    {
        #region Local variable declaration

        BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Shared by the three remote methods and never reset on entry. A Retry left from an
        /// earlier catch makes a later plain exception repeat the loop.
        /// </summary>
        DialogResult resultdialog;
        /// <summary>
        /// Public, so callers can inspect or change the queued records directly. The insert sends
        /// whatever the list holds at that moment.
        /// </summary>
        public List<GSTEntity.EntityPChild> AdjustmentOfITC_List;
        /// <summary>
        /// Working record. Mapping feeds it, AddITCAdjustmentecord hands it over and then replaces
        /// it.
        /// </summary>
        GSTEntity.EntityPChild objEPC;
        /// <summary>
        /// object GSTEntity.GST_AdjustmentOfITC DataGST_AdjustmentOfITC
        /// </summary>
        /// <remarks></remarks>
        public GSTEntity.GST_AdjustmentOfITC DataGST_AdjustmentOfITC;
        #endregion

        #region Constructor Method

        /// <summary>
        /// Initializes a new instance of the <see cref="GST_AdjustmentOfITC_BLL"/> class.
        /// </summary>
        public GST_AdjustmentOfITC_BLL()
        {
            // All three fields are set, so a new instance can insert at once. In that case it
            // serializes an empty list.
            AdjustmentOfITC_List = new List<GSTEntity.EntityPChild>();
            objEPC = new GSTEntity.EntityPChild();
            DataGST_AdjustmentOfITC = new GSTEntity.GST_AdjustmentOfITC();

        }
        #endregion
        #region Functions

        /// <summary>
        /// Function AddGST_AdjustmentOfITC
        /// </summary>
        public void AddGST_AdjustmentOfITC()
        {
            // Maps the entity as the caller filled it, before it is replaced on the next line.
            gstMapper.Map(objEPC, DataGST_AdjustmentOfITC, gstMapper.MappingForm.Bll);
            // A fresh entity from the DAL for the next entry. Old references keep their values.
            DataGST_AdjustmentOfITC = gstRef.DataBll.GST_AdjustmentOfITC_DAL.GST_AdjustmentOfITCTable();

        }

        /// <summary>
        /// Function AddITCAdjustmentecord
        /// </summary>
        public void AddITCAdjustmentecord()
        {
            // Works on whatever objEPC holds. Without an earlier AddGST_AdjustmentOfITC, that is
            // the unmapped clone from the last append.
            gstRef.BLL.AddedData.AddData(AdjustmentOfITC_List, objEPC);
            // Replaced after the hand-over so the next entry is built on a different instance.
            objEPC = gstRef.Utility.GetCloneObject.Clone_EntityPChild();
        }

        /// <summary>
        /// Function InsertAdjustmentOfITCRegister
        /// </summary>
        public bool InsertAdjustmentOfITCRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool status = gstRef.Utility.GSTConstVariables.False;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // The list is serialized as it stands and is not cleared afterwards, so a
                    // second insert resends the same entries.
                    byte[] XmlBytes = gstRef.Serialization.SerializeObject.XmlObjGST_SerializeToBy(AdjustmentOfITC_List);
                    bool check;
                    check = gstRef.BLL.BLL_TransactionalDBSetting.IsDBConfigSet(remoteClient, ClientDBName);

                    // The boolean result is returned as is, and webexception may be filled by the
                    // DAL through its out parameter.
                    status = gstRef.DataBll.GST_AdjustmentOfITC_DAL.InsertTransactionData(remoteClient,XmlBytes, out webexception);
                    // Reached only when the DAL call did not throw. Any exception skips it and
                    // goes to a catch.
                    gstRef.DataBll.bll_TransactionalBLLMethods.RollBackTransaction(remoteClient);
                    break;
                }
                catch (SocketException sockEx)
                {
                    // Yes becomes OK and ends the loop. Other answers call CloseApplication, and
                    // Retry also runs the try body again, including serialization.
                    resultdialog = gstRef.BLL.BasicMethods.ErrorMsg(this, sockEx);
                    if (resultdialog == DialogResult.Yes)
                    {
                        resultdialog = DialogResult.OK;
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
            } while (resultdialog == DialogResult.Retry);
            return status;
        }

        /// <summary>
        /// Function GetAdjustmentOfITCData
        /// </summary>
        /// <param name="AssesseeId">param type long</param>
        /// <param name="PremiseId">param type long</param>
        /// <param name="Fyear">param type int</param>
        /// <param name="MonthId">param type int</param>
        /// <param name="webexception">param type BrasatiaException.BrasatiaException</param>
        /// <returns>ReturnType DataSet</returns>
        public DataSet GetAdjustmentOfITCData(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet status = gstRef.Utility.GSTConstVariables.NullDataset;
            // Although webexception is ref, it is overwritten here, so any value the caller passed
            // in is discarded.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool check;
                    check = gstRef.BLL.BLL_TransactionalDBSetting.IsDBConfigSet(remoteClient, ClientDBName);
                   
                    // The DAL takes Fyear before MonthId, the same order as this method's
                    // parameters.
                    status = gstRef.DataBll.GST_AdjustmentOfITC_DAL.GetAdjustmentITCData(remoteClient,AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    gstRef.DataBll.bll_TransactionalBLLMethods.RollBackTransaction(remoteClient);
                    break;
                }
                catch (SocketException sockEx)
                {
                    resultdialog = gstRef.BLL.BasicMethods.ErrorMsg(this, sockEx);
                    if (resultdialog == DialogResult.Yes)
                    {
                        resultdialog = DialogResult.OK;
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
            } while (resultdialog == DialogResult.Retry);
            return status;
        }

        /// <summary>
        /// Function GetAdjustmentOfITCDataQuarterly
        /// </summary>
        /// <param name="AssesseeId">param type long</param>
        /// <param name="PremiseId">param type long</param>
        /// <param name="Fyear">param type int</param>
        /// <param name="MonthId">param type string</param>
        /// <param name="webexception">param type BrasatiaException.BrasatiaException</param>
        /// <returns>ReturnType DataSet</returns>
        public DataSet GetAdjustmentOfITCDataQuarterly(Int64 AssesseeId, Int64 PremiseId, int Fyear, string MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Default dataset returned after a caught exception. Callers cannot tell it apart from
            // a DAL result without checking.
            DataSet status = gstRef.Utility.GSTConstVariables.NullDataset;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool check;
                    check = gstRef.BLL.BLL_TransactionalDBSetting.IsDBConfigSet(remoteClient, ClientDBName);

                    // MonthId is a string here and goes to the quarterly DAL method without
                    // parsing or checks in this layer.
                    status = gstRef.DataBll.GST_AdjustmentOfITC_DAL.GetAdjustmentITCDataQuarterly(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    gstRef.DataBll.bll_TransactionalBLLMethods.RollBackTransaction(remoteClient);
                    break;
                }
                catch (SocketException sockEx)
                {
                    resultdialog = gstRef.BLL.BasicMethods.ErrorMsg(this, sockEx);
                    if (resultdialog == DialogResult.Yes)
                    {
                        resultdialog = DialogResult.OK;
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
            } while (resultdialog == DialogResult.Retry);
            // Either the DAL dataset or the NullDataset default.
            return status;
        }
        #endregion
    }
}
