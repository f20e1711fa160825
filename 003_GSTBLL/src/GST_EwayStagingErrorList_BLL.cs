/*
 * Reads and changes staged e-way bill data: it fetches GSTIN values plus error, success and
 * pending data and their details for a financial year, month, GSTIN and unit code, deletes staged
 * data, and sends edited records back. Edited records travel along one path: AddGST_Ewaybill
 * clones DataGST_Ewaybill into ptchild, AddGST_Ewaybill_ToList appends ptchild to ptlist, and
 * UpdateEwaybill serializes ptlist and sends it in one call. Summary reads get a DataSet straight
 * from their data object, while the three detail reads receive a byte array and deserialize it
 * into a DataSet. Every remote call runs connect, call, close and break inside a do-while that
 * repeats only while retException holds Retry.
 */
using System;
using System.Data;
using System.IO;
using System.Windows.Forms;
using GSTEntity;
using WebtelException;
using System.Collections.Generic;

namespace GSTBLL
{
    /// <summary>
    /// Class "GST_EwayStagingErrorList_BLL" 
    /// This class handles all the business logic for "GST_EwayStagingErrorList"
    /// </summary>
    public partial class GST_EwayStagingErrorList_BLL : bll_UtilFunction
    {
      
        #region "Class Level Declarations"


        /// <summary>
        /// Shared loop condition. No method resets it at the start of a pass, so a loop ends by
        /// break after the call, by the generic catch setting None, or by the socket handler
        /// returning anything but Retry.
        /// </summary>
        private DialogResult retException;
        /// <summary>
        /// Batch of staged e-way bill children that UpdateEwaybill sends as a whole. A successful
        /// send clears it.
        /// </summary>
        List<EntityPChild> ptlist;
        /// <summary>
        /// Record being built by AddGST_Ewaybill; it joins ptlist only through
        /// AddGST_Ewaybill_ToList.
        /// </summary>
        EntityPChild ptchild;

        #endregion

        #region "Form and Generter Property Declarations"

        /// <summary>
        /// Entity edited for the next record. AddGST_Ewaybill replaces it with the object from
        /// genericMethod.GetGGSTInvoiceStaging, and the as cast leaves it null when that object is
        /// not an ewb_GenerateEwaybill.
        /// </summary>
        public ewb_GenerateEwaybill DataGST_Ewaybill;

        #endregion

        #region "Constructor"

        /// <summary>
        /// This is a constructor for "GST_EwayStagingErrorList_BLL" class
        /// </summary>

        public GST_EwayStagingErrorList_BLL()
        {
            ptlist = new List<EntityPChild>();
            ptchild = new EntityPChild();

            DataGST_Ewaybill = new ewb_GenerateEwaybill();

        }

        #endregion

        #region "Business Logic Methods"

        /// <summary>
        /// Must run before AddGST_Ewaybill_ToList, since only this clone fills ptchild; the list
        /// receives whatever ptchild holds when that method runs.
        /// </summary>
        public void AddGST_Ewaybill()
        {
            genFun.CloneEntityAForChild(ptchild, DataGST_Ewaybill);
            DataGST_Ewaybill = genericMethod.GetGGSTInvoiceStaging() as ewb_GenerateEwaybill;
        }

        /// <summary>
        /// Appends ptchild and then allocates a new one, so a record already in ptlist is not
        /// touched by the next clone.
        /// </summary>
        public void AddGST_Ewaybill_ToList()
        {
            genFun.Add(ptlist, ptchild);
            ptchild = new EntityPChild() ;
        }
      
        /// <summary>
        /// Returns the DataSet from obj_GST_TransactionDAL.Getgstin, passing the fresh exception
        /// holder by ref.
        /// </summary>
        public DataSet GetGSTIN(out WebtelException.WebtelException webexception)
        {
            // Created before the loop so the caller gets an empty DataSet, not null, when the call
            // throws and is not retried.
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);
                    ds = obj_GST_TransactionDAL.Getgstin(remoteClient, ref webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException socketerror)
                {
                    // exHandler.handle decides whether to retry; any answer other than Retry shows
                    // a message and the while condition then ends the loop.
                    retException = exHandler.handle(this);
                    if (retException == DialogResult.Retry)
                    {
                        retException = DialogResult.Retry;
                    }
                    else
                    {
                        exHandler.DisplayMessage(this);
                    }
                }
                catch (Exception exp)
                {
                    // Set before the message is shown so the loop ends even if an earlier pass
                    // left Retry.
                    retException = DialogResult.None;
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                }

            } while (retException == DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Passes year, month, GSTIN and unit code to objGBLL_ewaystagingerrorobj.GetErrorData in
        /// that order and returns its DataSet, or an empty one after a failure that is not retried.
        /// </summary>
        public DataSet GetErrorData(int Fyear, int MonthId,
            string gstin, string unitCode,out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);
                    ds = objGBLL_ewaystagingerrorobj.GetErrorData(remoteClient, Fyear, MonthId, gstin, unitCode, ref webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException socketerror)
                {
                    retException = exHandler.handle(this);
                    if (retException == DialogResult.Retry)
                    {
                        retException = DialogResult.Retry;
                    }
                    else
                    {
                        exHandler.DisplayMessage(this);
                    }
                }
                catch (Exception exp)
                {
                    retException = DialogResult.None;
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                }

            } while (retException == DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Adds ErrorMessage as a filter ahead of year, month, GSTIN and unit code. Unlike the
        /// summary reads, the data object returns bytes that are deserialized here into the
        /// DataSet.
        /// </summary>
        public DataSet GetErrorDetailsData(string ErrorMessage,
                           int Fyear, int MonthId,
                            string gstin, string unitCode, out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    // The byte array from obj_ewayTranseobj is wrapped in a MemoryStream; a null
                    // array makes the MemoryStream constructor throw, which goes to the generic
                    // catch and ends the loop.
                    MemoryStream memoryStream =
                        new MemoryStream(obj_ewayTranseobj.GetErrorDetailsData(remoteClient, ErrorMessage, Fyear, MonthId, gstin, unitCode, ref webexception));

                    try
                    {
                        // Deserialized with fetchConvert; the explicit cast throws when the object
                        // is not a DataSet, and ds then keeps the empty DataSet made at the start.
                        ds = (DataSet)GSTEW_serializableObj.Deserialize(fetchConvert, memoryStream);
                    }
                    finally
                    {
                        // The finally block disposes the stream whether or not deserialization
                        // throws, and it does so before the connection is closed.
                        if (memoryStream != null)
                        {
                            ((IDisposable)memoryStream).Dispose();
                        }
                    }

                    DataBaseConnectionManager.CloseConnection(remoteClient);

                    break;
                }
                catch (System.Net.Sockets.SocketException socketerror)
                {
                    retException = exHandler.handle(this);
                    if (retException == DialogResult.Retry)
                    {
                        retException = DialogResult.Retry;
                    }
                    else
                    {
                        exHandler.DisplayMessage(this);
                    }
                }
                catch (Exception exp)
                {
                    retException = DialogResult.None;
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                }

            } while (retException == DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Same filters as GetErrorData; the DataSet comes directly from
        /// objGBLLsuccessobj.GetSuccessData with no deserialization step.
        /// </summary>
        public DataSet GetSuccessData(int Fyear, int MonthId,
           string gstin, string unitCode, out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    ds = objGBLLsuccessobj.GetSuccessData(remoteClient, Fyear, MonthId, gstin, unitCode, ref webexception);

                    DataBaseConnectionManager.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException socketerror)
                {
                    retException = exHandler.handle(this);
                    if (retException == DialogResult.Retry)
                    {
                        retException = DialogResult.Retry;
                    }
                    else
                    {
                        exHandler.DisplayMessage(this);
                    }
                }
                catch (Exception exp)
                {
                    retException = DialogResult.None;
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                }

            } while (retException == DialogResult.Retry);
            return ds;
       }

        /// <summary>
        /// Same byte-array, MemoryStream and deserialize sequence as GetErrorDetailsData, but
        /// without an error-message filter, and the bytes come from
        /// obj_ewayTranseobj.GetSuccessDetailsData.
        /// </summary>
        public DataSet GetSuccessDetailsData(int Fyear, int MonthId,
                       string gstin, string unitCode, out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    // A null array from the data object makes this constructor throw and the
                    // method return the empty DataSet.
                    MemoryStream memoryStream =
                        new MemoryStream(obj_ewayTranseobj.GetSuccessDetailsData(remoteClient, Fyear, MonthId, gstin, unitCode, ref webexception));

                    try
                    {
                        // The cast to DataSet throws for any other deserialized type, which leaves
                        // ds empty.
                        ds = (DataSet)GSTEW_serializableObj.Deserialize(fetchConvert, memoryStream);
                    }
                    finally
                    {
                        if (memoryStream != null)
                        {
                            ((IDisposable)memoryStream).Dispose();
                        }
                    }

                    DataBaseConnectionManager.CloseConnection(remoteClient);

                    break;
                }
                catch (System.Net.Sockets.SocketException socketerror)
                {
                    retException = exHandler.handle(this);
                    if (retException == DialogResult.Retry)
                    {
                        retException = DialogResult.Retry;
                    }
                    else
                    {
                        exHandler.DisplayMessage(this);
                    }
                }
                catch (Exception exp)
                {
                    retException = DialogResult.None;
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                }

            } while (retException == DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Same filters and flow as GetSuccessData, with the DataSet coming from
        /// objgblLewaystpend.GetPendingData.
        /// </summary>
        public DataSet GetPendingData(int Fyear, int MonthId,
         string gstin, string unitCode, out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    ds = objgblLewaystpend.GetPendingData(remoteClient, Fyear, MonthId, gstin, unitCode, ref webexception);

                    DataBaseConnectionManager.CloseConnection(remoteClient);

                    break;
                }
                catch (System.Net.Sockets.SocketException socketerror)
                {
                    retException = exHandler.handle(this);
                    if (retException == DialogResult.Retry)
                    {
                        retException = DialogResult.Retry;
                    }
                    else
                    {
                        exHandler.DisplayMessage(this);
                    }
                }
                catch (Exception exp)
                {
                    retException = DialogResult.None;
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                }

            } while (retException == DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Third detail read on the deserialize path; the bytes come from
        /// obj_ewayTranseobj.GetPendingDetailsData for the same four filters.
        /// </summary>
        public DataSet GetPendingDetailsData(int Fyear, int MonthId,
                      string gstin, string unitCode, out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    MemoryStream memoryStream =
                        new MemoryStream(obj_ewayTranseobj.GetPendingDetailsData(remoteClient, Fyear, MonthId, gstin, unitCode, ref webexception));

                    try
                    {
                        // An exception here is caught by the generic catch after the finally block
                        // has disposed the stream.
                        ds = (DataSet)GSTEW_serializableObj.Deserialize(fetchConvert, memoryStream);
                    }
                    finally
                    {
                        if (memoryStream != null)
                        {
                            ((IDisposable)memoryStream).Dispose();
                        }
                    }

                    DataBaseConnectionManager.CloseConnection(remoteClient);

                    break;
                }
                catch (System.Net.Sockets.SocketException socketerror)
                {
                    retException = exHandler.handle(this);
                    if (retException == DialogResult.Retry)
                    {
                        retException = DialogResult.Retry;
                    }
                    else
                    {
                        exHandler.DisplayMessage(this);
                    }
                }
                catch (Exception exp)
                {
                    retException = DialogResult.None;
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                }

            } while (retException == DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Passes GSTIN, unit code, year, month and the IsCompleted and IsSuccess values unchanged
        /// to delerrord_bllobj.del_errordata and returns its success flag.
        /// </summary>
        public bool DeleteData(string gstin, string unitCode, int Fyear,
                               int Month, int IsCompleted, int IsSuccess, out WebtelException.WebtelException webexception)
        {
            // Stays false when the delete call throws and no retry is chosen.
            bool blnSuccess = false;
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    blnSuccess = delerrord_bllobj.del_errordata(remoteClient,
                                                                 gstin,
                                                                 unitCode, Fyear,
                                                                 Month,
                                                                 IsCompleted,
                                                                 IsSuccess,
                                                                 ref webexception);

                    DataBaseConnectionManager.CloseConnection(remoteClient);

                    break;
                }
                catch (System.Net.Sockets.SocketException socketerror)
                {
                    retException = exHandler.handle(this);
                    if (retException == DialogResult.Retry)
                    {
                        retException = DialogResult.Retry;
                    }
                    else
                    {
                        exHandler.DisplayMessage(this);
                    }
                }
                catch (Exception exp)
                {
                    retException = DialogResult.None;
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                }

            } while (retException == DialogResult.Retry);
            return blnSuccess;
        }

        /// <summary>
        /// Sends every record collected through the two Add methods in one serialized call.
        /// </summary>
        public bool UpdateEwaybill(out WebtelException.WebtelException webexception)
        {
            bool blnSuccess = false;
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    // Serialization happens before connecting, so a failure here is shown without
                    // any connection being opened.
                    byte[] param = objmemstream.ConvertToByteArray(ptlist);
                    bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    // Here the exception holder comes before the byte array, which is a different
                    // order from the other ExecuteMethod calls in this class.
                    blnSuccess = upd_ewaystgtempobj.ExecuteMethod(remoteClient, ref webexception, param);
                    // On a reported failure the batch is left as it was, so the same records can
                    // be sent again.
                    if (blnSuccess)
                    {
                        ptlist.Clear();
                    }

                    DataBaseConnectionManager.CloseConnection(remoteClient);

                    break;
                }
                catch (System.Net.Sockets.SocketException socketerror)
                {
                    retException = exHandler.handle(this);
                    if (retException == DialogResult.Retry)
                    {
                        retException = DialogResult.Retry;
                    }
                    else
                    {
                        exHandler.DisplayMessage(this);
                    }
                }
                catch (Exception exp)
                {
                    retException = DialogResult.None;
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                }

            } while (retException == DialogResult.Retry);
            return blnSuccess;
        }


        /// <summary>
        /// Passes id, year, month and objtransaction unchanged to
        /// GSTERROrdBLL_DelBILLobj.DelBIllData and returns its success flag, or false after an
        /// exception that is not retried.
        /// </summary>
        public bool DeleteEwayBillById(int Fyear, int Month,string id, LogTransaction objtransaction,
           out WebtelException.WebtelException webexception)
        {
            bool blnSuccess = false;
            webexception = new WebtelException.WebtelException();
            do
            {
               try
               {
                    bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    blnSuccess = GSTERROrdBLL_DelBILLobj.DelBIllData(remoteClient, id, Fyear, Month, objtransaction, ref webexception);

                    DataBaseConnectionManager.CloseConnection(remoteClient);

                    break;
              }
            catch (System.Net.Sockets.SocketException socketerror)
            {
                // A socket error is retried only when the handler answers Retry; otherwise a
                // message is shown and the method returns false.
                retException = exHandler.handle(this);
                if (retException == DialogResult.Retry)
                {
                    retException = DialogResult.Retry;
                }
                else
                {
                    exHandler.DisplayMessage(this);
                }
            }
            catch (Exception exp)
            {
                retException = DialogResult.None;
                DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
            }

            } while (retException == DialogResult.Retry);
            return blnSuccess;
        }
        #endregion

    }
}
