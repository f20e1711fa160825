/*
 * Collects GST_EwayOutwardSupply entities as EntityPChild records, sends the collected list to the
 * database layer as a serialized byte array, and reads e-way DataSets filtered by assessee,
 * premise, month and financial year. Callers build a batch in order: AddGST_EwayOutwardSupply
 * clones the form entity into the pending ptchild, AddGST_EwayOutwardSupplyRecord appends ptchild
 * to ptlist, and then InsertEwayOutwardSupply or UpdateEwayOutwardSupply sends ptlist. Each remote
 * method connects through remoteClient and ClientDBName, makes one data call, closes the
 * connection and breaks out of its loop. The shared retException field decides whether a pass that
 * hit a socket error runs again.
 */
using System;
using System.Data;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;
using WebtelException;
using System.Collections.Generic;

namespace GSTBLL
{
    /// <summary>
    /// Class "GST_EwayOutwardSupply_BLL" 
    /// This class handles all the business logic for "GST_EwayOutwardSupply"
    /// </summary>
    public partial class GST_EwayOutwardSupply_BLL : bll_UtilFunction
    {
        #region "Class Level Declarations"

        private WebtelException.WebtelException webexception;
        /// <summary>
        /// Loop condition for every remote method below: a pass repeats only while this holds
        /// DialogResult.Retry, and only the value returned by exHandler.handle can put Retry here.
        /// </summary>
        private DialogResult retException;
        /// <summary>
        /// Records waiting to be sent. Both send methods serialize the whole list, and the list
        /// still holds its records after either send returns.
        /// </summary>
        List<EntityPChild> ptlist;
        /// <summary>
        /// Pending record filled by AddGST_EwayOutwardSupply; it reaches ptlist only when
        /// AddGST_EwayOutwardSupplyRecord runs.
        /// </summary>
        EntityPChild ptchild;

        #endregion

        #region "Form and Generter Property Declarations"

        /// <summary>
        /// Entity the caller fills for the next record; it is cloned into ptchild and then replaced
        /// by a blank instance, so earlier values do not carry over to the next record.
        /// </summary>
        public GST_EwayOutwardSupply DataGST_EwayOutwardSupply;

        #endregion

        #region "Constructor"

        /// <summary>
        /// This is a constructor for "GST_EwayOutwardSupply_BLL" class
        /// </summary>

        public GST_EwayOutwardSupply_BLL()
        {
            // An empty batch and an empty pending record let the Add methods be called straight
            // after construction.
            ptlist = new List<EntityPChild>();
            ptchild = new EntityPChild();

            DataGST_EwayOutwardSupply = new GST_EwayOutwardSupply();

        }

        #endregion

        #region "Business Logic Methods"

        /// <summary>
        /// First step of adding a record: hands ptchild and the filled entity to
        /// genFun.CloneEntityAForChild, then gives the caller a new blank entity to fill.
        /// </summary>
        public void AddGST_EwayOutwardSupply()
        {
            genFun.CloneEntityAForChild(ptchild, DataGST_EwayOutwardSupply);
            DataGST_EwayOutwardSupply = new GST_EwayOutwardSupply();
        }

        /// <summary>
        /// Second step: appends ptchild through genFun.Add and then points ptchild at a new object,
        /// so the next clone writes into that object and not into the record just added.
        /// </summary>
        public void AddGST_EwayOutwardSupplyRecord()
        {
            genFun.Add(ptlist, ptchild);
            ptchild = new EntityPChild() ;
        }


        /// <summary>
        /// Method to Insert "GST_EwayOutwardSupply"
        /// </summary>
       
        public bool InsertEwayOutwardSupply(out WebtelException.WebtelException webexception)
        {
            // Stays false unless the data call reports success, so an exception that is not
            // retried returns false.
            bool blnSuccess = false;
            // A new instance is returned even on success; the data call receives it by ref and may
            // fill or replace it.
            webexception = new WebtelException.WebtelException();

            // Each pass attempts the whole send; break ends the loop after the call, and a socket
            // error leads to another pass only when the handler answers Retry.
            do
            {
                try
                {

                    if (Convert.ToInt32(1) == (Convert.ToInt32(2)))
                    {
                        bool result;
                        result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                        Int32 startIndex = 0;
                        Int32 icount = 0;
                        Int32 batchsize = Convert.ToInt32(1000);
                        Int32 total_cnt = ptlist.Count / batchsize + Convert.ToInt32(1);

                        for (Int32 i = 0; i < total_cnt; i = i + Convert.ToInt32(1))
                        {
                            if (ptlist.Count - i * batchsize > batchsize)
                            {
                                icount = batchsize;
                            }
                            else if (ptlist.Count - i * batchsize <= batchsize && ptlist.Count - i * batchsize > 0)
                            {
                                icount = ptlist.Count - i * batchsize;
                            }
                            else
                            {
                                break;
                            }


                            byte[] bytea = objmemstream.ConvertToByteArray(ptlist.GetRange(startIndex, icount));
                            blnSuccess = FLMobj.ExecuteMethod(remoteClient, bytea, ref webexception);
                            startIndex = startIndex + icount;

                        }

                        DataBaseConnectionManager.CloseConnection(remoteClient);

                        break;
                    }
                    else
                    {
                        // The whole of ptlist goes into one byte array and is sent in a single
                        // FLMobj.ExecuteMethod call.
                        byte[] param = objmemstream.ConvertToByteArray(ptlist);
                        bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                        blnSuccess = FLMobj.ExecuteMethod(remoteClient, param, ref webexception);

                        DataBaseConnectionManager.CloseConnection(remoteClient);



                        // Leaving at once means a Retry left in retException by an earlier failed
                        // pass cannot repeat a send that has just completed.
                        break;
                    }

                }
                catch (System.Net.Sockets.SocketException socketerror)
                {
                    // exHandler.handle chooses between retrying and giving up; any answer other
                    // than Retry shows a message and lets the while condition end the loop.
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
                    // Every other exception is shown to the user and, because retException is then
                    // set to None, ends the loop.
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                    retException = DialogResult.None;
                }
            } while (retException == DialogResult.Retry);
            return blnSuccess;
        }

        /// <summary>
        /// Method to Update "GST_EwayOutwardSupply"
        /// </summary>
        public bool UpdateEwayOutwardSupply(out WebtelException.WebtelException webexception)
        {
            // Same send as InsertEwayOutwardSupply, but the serialized ptlist goes through
            // objBLmobj in one call.
            bool blnSuccess = false;
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    // Cleared at the top of each pass so that, after a retried socket error, a
                    // later non-socket exception still ends the loop.
                    retException = DialogResult.None;
                    byte[] param = objmemstream.ConvertToByteArray(ptlist);
                    bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);
                    blnSuccess = objBLmobj.ExecuteMethod(remoteClient, param, ref webexception);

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
                    // retException was set to None at the top of this pass, so this path ends the
                    // loop and the method returns false.
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                }

            } while (retException == DialogResult.Retry);
            return blnSuccess;
        }

        /// <summary>
        /// Method to Get "GetDataEwaylist"
        /// </summary>

        public DataSet GetDataEwaylist(long _AsseesseID, long _PremiseID, int _MonthId, int _Fyear, out WebtelException.WebtelException webexception)
        {
            // An empty DataSet, not null, is returned when the data call throws and no retry is
            // chosen.
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    retException = DialogResult.None;
                    bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    // The four filter values go to GBLobj.ExecuteMethod unchanged, and its DataSet
                    // becomes the result.
                    ds = GBLobj.ExecuteMethod(remoteClient, _AsseesseID, _PremiseID, _MonthId, _Fyear, ref webexception);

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
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                }

            } while (retException == DialogResult.Retry);
            return ds;
        }


        /// <summary>
        /// Method to Get "GetDataEwayMonthly"
        /// </summary>

        public DataSet GetDataEwayMonthly(long _AsseesseID, long _PremiseID, int _MonthId, int _Fyear, out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    retException = DialogResult.None;
                    bool result = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    // Same flow as GetDataEwaylist with the same four filters, but the DataSet
                    // comes from GBLMonthlyobj.
                    ds = GBLMonthlyobj.ExecuteMethod(remoteClient, _AsseesseID, _PremiseID, _MonthId, _Fyear, ref webexception);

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
                    DialogResult result = genericException.ShowException(this, exp, CommonData.ApplicationName);
                }

            } while (retException == DialogResult.Retry);
            return ds;
        }
        #endregion

    }
}
