/*
 * Builds EntityPChild records from a GST_9CHash entity and hands them, or a read request, to
 * GST_9CHash_DAL through the inherited remoteClient. A caller fills Data, calls AddData once per
 * record to put it into Lst, then calls Insert_Data, which serializes Lst and makes one DAL call.
 * Both remote methods wrap their call in a do-while that repeats only while the shared
 * resultdialog field equals Retry after a caught exception.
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
    /// Class GST_9CHash_BLL 
    /// </summary>
    public class GST_9CHash_BLL:bll_UtilFunction
    {
        #region Local variable declaration
        BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Last dialog answer. Both remote methods share it and neither resets it, so a stale Retry
        /// can make a later exception loop.
        /// </summary>
        DialogResult resultdialog;

        /// <summary>
        /// List GSTEntity.EntityPChild  Lst
        /// </summary>
        /// <remarks></remarks>
        public List<GSTEntity.EntityPChild> Lst;
        /// <summary>
        /// Working record. AddData passes it to the mapper, hands it over with Lst and then
        /// replaces it with a new clone.
        /// </summary>
        GSTEntity.EntityPChild objEPC;
        /// <summary>
        /// object GSTEntity.GST_9CHash Data
        /// </summary>
        /// <remarks></remarks>
        public GSTEntity.GST_9CHash Data;
        #endregion

        #region Constructor Method
        /// <summary>
        /// On a new instance Lst is empty, so Insert_Data before any AddData serializes an empty
        /// list.
        /// </summary>
        public GST_9CHash_BLL()
        {
            objEPC = new GSTEntity.EntityPChild();

            Data = new GSTEntity.GST_9CHash();
            Lst = new List<GSTEntity.EntityPChild>();
        }

        #endregion

        #region Functions
        /// <summary>
        /// Function AddData
        /// </summary>
        public void AddData()
        {
            // Maps with Data as the caller left it, so this must come before Data is replaced on
            // the next line.
            gstMapper.Map(objEPC, Data, gstMapper.MappingForm.Bll);

            // Data is replaced by a new object from Details9CTable, so each record starts from
            // what the DAL returns.
            Data = gstRef.DataBll.GST_9CHash_DAL.Details9CTable();
            gstRef.BLL.AddedData.AddData(Lst, objEPC);

            // Swapped after the hand-over, so the next mapping does not work on the instance just
            // passed with Lst.
            objEPC = gstRef.Utility.GetCloneObject.Clone_EntityPChild();
        }

        /// <summary>
        /// Function Insert_Data
        /// </summary>
        public bool Insert_Data(out BrasatiaException.BrasatiaException webexception)
        {
            bool status = gstRef.Utility.GSTConstVariables.False;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Lst is serialized whole and is not cleared afterwards, so repeated calls
                    // resend earlier records.
                    byte[] XmlBytes = gstRef.Serialization.SerializeObject.XmlObjGST_SerializeToBy(Lst);
                    bool check;
                    check = gstRef.BLL.BLL_TransactionalDBSetting.IsDBConfigSet(remoteClient, ClientDBName);
                    status = gstRef.DataBll.GST_9CHash_DAL.InsertTransactionData(remoteClient, XmlBytes, out webexception);
                    gstRef.DataBll.bll_TransactionalBLLMethods.RollBackTransaction(remoteClient);
                    break;
                }
                catch (SocketException sockEx)
                {
                    // Yes turns into OK and ends the loop. Any other answer calls
                    // CloseApplication, and a Retry answer also sends the loop round again.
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
                    // Non-socket errors leave resultdialog unchanged, so status stays at its false
                    // default.
                    gstRef.BLL.BasicMethods.BrasatiaExceptionHandler(this, ex, gstRef.BLL.GlobalDec.str("Error"));
                }
            } while (resultdialog == DialogResult.Retry);
            return status;
        }

        /// <summary>
        /// Function GetData
        /// </summary>
        /// <param name="AssesseeId">param type long</param>
        /// <param name="PremiseId">param type long</param>
        /// <param name="Fyear">param type int</param>
        /// <param name="webexception">param type BrasatiaException.BrasatiaException</param>
        /// <returns>ReturnType DataSet</returns>
        public DataSet GetData(Int64 AssesseeId, Int64 PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet status = gstRef.Utility.GSTConstVariables.NullDataset;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool check;
                    check = gstRef.BLL.BLL_TransactionalDBSetting.IsDBConfigSet(remoteClient, ClientDBName);

                    // Reads by AssesseeId, PremiseId and Fyear. The rollback follows only when
                    // this call returns without throwing.
                    status = gstRef.DataBll.GST_9CHash_DAL.GetData(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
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
                    gstRef.BLL.BasicMethods.BrasatiaExceptionHandler(this, ex, gstRef.BLL.GlobalDec.str("GetData"));
                }
            } while (resultdialog == DialogResult.Retry);
            // The NullDataset constant comes back if the try body threw.
            return status;
        }

        #endregion
    }
}
