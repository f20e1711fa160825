/*
 * Wraps a GST_9AddDetails entity in EntityPChild records and sends them to GST_9AddDetails_DAL
 * over the inherited remoteClient, along with queries and file requests. A caller fills
 * Data_GST_9AddDetails, calls AddData once per record to put it into Lst, then calls InsertData to
 * serialize the whole list into one DAL call. Every remote method has the same shape. It sets a
 * default result, runs the DAL call inside a do-while, calls RollBackTransaction on remoteClient
 * and breaks. A SocketException asks the user through ErrorMsg, and that answer, kept in the
 * shared resultdialog field, decides whether the body runs again.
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
    /// Class GST_9AddDetails_BLL 
    /// </summary>
    public class GST_9AddDetails_BLL:bll_UtilFunction
    {
        #region Local variable declaration
        BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Answer from the last socket-error dialog. Every method here shares it and none resets it
        /// on entry, so its value after a catch decides whether that method's do-while repeats.
        /// </summary>
        DialogResult resultdialog;

        /// <summary>
        /// object GSTEntity.GST_9AddDetails Data_GST_9AddDetails
        /// </summary>
        /// <remarks></remarks>
        public GSTEntity.GST_9AddDetails Data_GST_9AddDetails;
        /// <summary>
        /// List GSTEntity.EntityPChild  Lst
        /// </summary>
        /// <remarks></remarks>
        public List<GSTEntity.EntityPChild> Lst;
        /// <summary>
        /// Working record. AddData passes it to gstMapper.Map with Data_GST_9AddDetails, appends it
        /// to Lst and then swaps in a new instance for the next record.
        /// </summary>
        GSTEntity.EntityPChild objEPC;
        #endregion

        #region Constructor Method
        /// <summary>
        /// Sets all three fields, so the first AddData call finds a list, a working record and an
        /// entity already in place.
        /// </summary>
        public GST_9AddDetails_BLL()
        {
            Lst = new List<GSTEntity.EntityPChild>();
            objEPC = new GSTEntity.EntityPChild();
            Data_GST_9AddDetails = new GSTEntity.GST_9AddDetails();
        }

        #endregion

        #region Functions
        /// <summary>
        /// Function AddData
        /// </summary>
        public void AddData()
        {
            // Runs first, while Data_GST_9AddDetails still holds the values the caller filled in.
            // The Bll mapping form goes to gstMapper before the entity is replaced on the next
            // line.
            gstMapper.Map(objEPC, Data_GST_9AddDetails, gstMapper.MappingForm.Bll);

            // Replaces the filled entity with a new object from the DAL, so the next record starts
            // from that object. A caller holding the old reference still sees its own values.
            Data_GST_9AddDetails = gstRef.DataBll.GST_9AddDetails_DAL.GST_9AddDetailsTable();
            // Hands the current record to AddedData together with Lst, the list that InsertData
            // later serializes as a whole.
            gstRef.BLL.AddedData.AddData(Lst, objEPC);

            // A new instance from the clone helper replaces objEPC after it has been handed over.
            // Later mapping then works on a different object from the one just passed with Lst.
            objEPC = gstRef.Utility.GetCloneObject.Clone_EntityPChild();
        }

        /// <summary>
        /// Function InsertData
        /// </summary>
        public bool InsertData(out BrasatiaException.BrasatiaException webexception)
        {
            // Only the DAL call reassigns status, so this default is what the caller gets when the
            // try body throws.
            bool status = gstRef.Utility.GSTConstVariables.False;
            // Set before the loop so the out parameter already holds an object on every return
            // path, including after a caught exception. This parameter shadows the class field of
            // the same name.
            webexception = new BrasatiaException.BrasatiaException();
            // The body normally runs once and leaves through break. It repeats only when
            // resultdialog equals Retry after a catch.
            do
            {
                try
                {
                    // Serializes all of Lst at once, so every record added since construction goes
                    // into one insert. Lst is not cleared here, so a second InsertData call sends
                    // the same records again.
                    byte[] XmlBytes = gstRef.Serialization.SerializeObject.XmlObjGST_SerializeToBy(Lst);
                    bool check;
                    check = gstRef.BLL.BLL_TransactionalDBSetting.IsDBConfigSet(remoteClient, ClientDBName);
                    // The DAL call's boolean becomes this method's result, and the DAL may fill
                    // webexception through its out parameter.
                    status = gstRef.DataBll.GST_9AddDetails_DAL.InsertTransactionData(remoteClient, XmlBytes, out webexception);
                    // Runs only when the DAL call returned normally. If the call throws, control
                    // jumps to a catch and this step is skipped.
                    gstRef.DataBll.bll_TransactionalBLLMethods.RollBackTransaction(remoteClient);
                    break;
                }
                catch (SocketException sockEx)
                {
                    // ErrorMsg receives this object and the socket error and returns a
                    // DialogResult. That result is stored in the shared field that controls the
                    // loop.
                    resultdialog = gstRef.BLL.BasicMethods.ErrorMsg(this, sockEx);
                    // Yes becomes OK, which ends the loop. Every other answer leads to
                    // CloseApplication. If that answer was Retry, the loop still goes round and
                    // runs the whole try body again, serializing Lst afresh.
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
                    // Other exceptions go to the shared handler with a label, and resultdialog is
                    // left as it was. So status keeps its default, and the loop repeats only if a
                    // Retry from an earlier catch is still stored.
                    gstRef.BLL.BasicMethods.BrasatiaExceptionHandler(this, ex, gstRef.BLL.GlobalDec.str("Error"));
                }
            } while (resultdialog == DialogResult.Retry);
            // Holds the DAL result on success, or the False constant after any caught exception.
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
            // Returned unchanged when the try body throws, so callers should check it before
            // reading tables.
            DataSet status = gstRef.Utility.GSTConstVariables.NullDataset;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool check;
                    check = gstRef.BLL.BLL_TransactionalDBSetting.IsDBConfigSet(remoteClient, ClientDBName);

                    // The query is keyed by AssesseeId, PremiseId and Fyear only. Unlike the
                    // GetData methods in the month-based classes, no MonthId is passed.
                    status = gstRef.DataBll.GST_9AddDetails_DAL.GetData(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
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
            // Same retry and rollback shape as InsertData. Only the DAL call and the handler label
            // differ.
            return status;
        }

        /// <summary>
        /// Function GetDataBySection
        /// </summary>
        /// <param name="AssesseeId">param type long</param>
        /// <param name="PremiseId">param type long</param>
        /// <param name="Fyear">param type int</param>
        /// <param name="objReturnType">param type GSTUtility.ReturnType</param>
        /// <param name="objReturnModule">param type GSTUtility.ReturnModule</param>
        /// <param name="webexception">param type BrasatiaException.BrasatiaException</param>
        /// <returns>ReturnType DataSet</returns>
        public DataSet GetDataBySection(Int64 AssesseeId, Int64 PremiseId, int Fyear, GSTUtility.ReturnType objReturnType, GSTUtility.ReturnModule objReturnModule, out BrasatiaException.BrasatiaException webexception)
        {
            // Like GetData, but objReturnType and objReturnModule are also passed through to the
            // DAL unchanged, so the section choice is made there.
            DataSet status = gstRef.Utility.GSTConstVariables.NullDataset;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool check;
                    check = gstRef.BLL.BLL_TransactionalDBSetting.IsDBConfigSet(remoteClient, ClientDBName);

                    // The DAL result is returned as is. This layer does not look inside the
                    // dataset.
                    status = gstRef.DataBll.GST_9AddDetails_DAL.GetDataBySection(remoteClient, AssesseeId, PremiseId, Fyear, objReturnType, objReturnModule, out webexception);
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
                    gstRef.BLL.BasicMethods.BrasatiaExceptionHandler(this, ex, gstRef.BLL.GlobalDec.str(""));
                }
            } while (resultdialog == DialogResult.Retry);
            return status;
        }

        /// <summary>
        /// Function WriteFile
        /// </summary>
        /// <param name="FilePath">param type string</param>
        /// <param name="FileContent">param type byte[]</param>
        /// <param name="webexception">param type BrasatiaException.BrasatiaException</param>
        /// <returns>ReturnType bool</returns>
        public bool WriteFile(string FilePath, byte[] FileContent, out BrasatiaException.BrasatiaException webexception)
        {
            // WriteFile forwards FilePath and FileContent over remoteClient without checking
            // either value first.
            bool status = gstRef.Utility.GSTConstVariables.False;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool check;
                    check = gstRef.BLL.BLL_TransactionalDBSetting.IsDBConfigSet(remoteClient, ClientDBName);

                    // True only when the DAL reports success. The rollback call still follows
                    // before break.
                    status = gstRef.DataBll.GST_9AddDetails_DAL.WriteFile(remoteClient, FilePath, FileContent, out webexception);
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
                    gstRef.BLL.BasicMethods.BrasatiaExceptionHandler(this, ex, gstRef.BLL.GlobalDec.str(""));
                }
            } while (resultdialog == DialogResult.Retry);
            return status;
        }

        /// <summary>
        /// Function ReadFile
        /// </summary>
        /// <param name="FilePath">param type string</param>
        /// <param name="webexception">param type BrasatiaException.BrasatiaException</param>
        /// <returns>ReturnType byte[]</returns>
        public byte[] ReadFile(string FilePath, out BrasatiaException.BrasatiaException webexception)
        {
            // ReadFile starts from null rather than a constant, so a caught exception returns
            // null. Callers must test for that before using the bytes.
            byte[] status = null;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool check;
                    check = gstRef.BLL.BLL_TransactionalDBSetting.IsDBConfigSet(remoteClient, ClientDBName);

                    // The bytes for FilePath come back from the DAL as they are. This method does
                    // not check their length or content.
                    status = gstRef.DataBll.GST_9AddDetails_DAL.ReadFile(remoteClient, FilePath, out webexception);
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
                    gstRef.BLL.BasicMethods.BrasatiaExceptionHandler(this, ex, gstRef.BLL.GlobalDec.str(""));
                }
            } while (resultdialog == DialogResult.Retry);
            return status;
        }

        /// <summary>
        /// Function RemoveFile
        /// </summary>
        /// <param name="FilePath">param type string</param>
        /// <param name="webexception">param type BrasatiaException.BrasatiaException</param>
        /// <returns>ReturnType bool</returns>
        public bool RemoveFile(string FilePath, out BrasatiaException.BrasatiaException webexception)
        {
            // Same false default as WriteFile. RemoveFile sends only the path.
            bool status = gstRef.Utility.GSTConstVariables.False;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool check;
                    check = gstRef.BLL.BLL_TransactionalDBSetting.IsDBConfigSet(remoteClient, ClientDBName);

                    // The DAL result becomes the return value. A false from the DAL and a false
                    // after a caught exception look the same to the caller.
                    status = gstRef.DataBll.GST_9AddDetails_DAL.RemoveFile(remoteClient, FilePath, out webexception);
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
                    gstRef.BLL.BasicMethods.BrasatiaExceptionHandler(this, ex, gstRef.BLL.GlobalDec.str(""));
                }
            } while (resultdialog == DialogResult.Retry);
            return status;
        }
        #endregion
    }
}
