/*
 * Stages ISD credit received rows and sends or reads them through the db accessor. A caller fills
 * DataGST_2AISDCreditReceived and calls AddGST_2AISDCreditReceived, which passes it with the
 * pending child to entity.ConvertToEntity. The caller then calls AddGST_2AISDCreditReceivedRecord
 * to queue that child in a private list. InsertISDCreditReceived and UpdateISDCreditReceived
 * serialize that same list and differ only in the db method they call. GetGSTR_2AISDListForCompare
 * reads a DataSet for one assessee, premise, year and month. All three server methods share a
 * do-while loop keyed on _result that repeats only when the user agrees to retry after a socket
 * failure.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using GSTEntity;
using GSTDALC;
using WebtelException;
using System.Data;
using System.Net.Sockets;
using System.Data.OleDb;
using System.Data.SqlClient;

namespace GSTBLL
{
    public partial class GST_2AISDCreditReceived_BLL : bll_UtilFunction
    {
        #region Exception
        // WebtelException 
        WebtelException.WebtelException _Wexp;
        /// <summary>
        /// Every catch block assigns this before the loop condition, so a value from an earlier
        /// call never causes an extra pass.
        /// </summary>
        DialogResult _result;
        #endregion

        #region Properties
        /// <summary>
        /// Private, so rows can enter only through AddGST_2AISDCreditReceivedRecord. Nothing in
        /// this class clears it, so insert and update both send every row queued since
        /// construction.
        /// </summary>
        private List<EntityPChild> Lst_GSTISDCREDITRECEIVED;
        // 1 PChild Object
        private EntityPChild Obj_GSTISDCREDITRECEIVED;
        // Object of Header Class
        public GST_2AISDCreditReceived DataGST_2AISDCreditReceived;
        #endregion

        #region Constructor
        public GST_2AISDCreditReceived_BLL()
        {
            Lst_GSTISDCREDITRECEIVED = new List<EntityPChild>();
            Obj_GSTISDCREDITRECEIVED = new EntityPChild();
            DataGST_2AISDCreditReceived = new GST_2AISDCreditReceived();
        }
        #endregion 

        /// <summary>
        /// Must run before AddGST_2AISDCreditReceivedRecord for each row. Afterwards the header is
        /// replaced, so later assignments cannot change the values already converted into the
        /// pending child.
        /// </summary>
        public void AddGST_2AISDCreditReceived()
        {
            entity.ConvertToEntity(Obj_GSTISDCREDITRECEIVED, DataGST_2AISDCreditReceived);
            DataGST_2AISDCreditReceived = new GST_2AISDCreditReceived();
        }

        /// <summary>
        /// Queues the current child and then starts a new one, so the queued instance is not edited
        /// by later rows.
        /// </summary>
        public void AddGST_2AISDCreditReceivedRecord()
        {
            General.AddObjectToGenericList(Lst_GSTISDCREDITRECEIVED, Obj_GSTISDCREDITRECEIVED);
            Obj_GSTISDCREDITRECEIVED = new EntityPChild();
        }
              
        /// <summary>
        /// Returns the server's result, or false after a general exception or a declined socket
        /// retry.
        /// </summary>
        public bool InsertISDCreditReceived(out WebtelException.WebtelException webexception)
        {
            bool b = false;
            // Set up front because an out parameter must be assigned even on paths where the db
            // call throws.
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    byte[] ByteData;
                    // Serialized again on every attempt, so a retry sends exactly the same list.
                    binaryformat.DesirializeObjectToByteArray(Lst_GSTISDCREDITRECEIVED, out ByteData);
                    setProperties(remoteClient, ClientDBName);
                    b = db.DA_InsertISDCreditReceived(remoteClient, ByteData, out webexception);
                    DisposeData(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    _result = exp.SocketAlert(this);
                    if (_result == DialogResult.Yes)
                    {
                        // Turning Yes into Retry repeats the attempt through the while condition.
                        // Any other answer is reported, and the loop ends unless that answer
                        // equals Retry.
                        _result = DialogResult.Retry;
                    }
                    else
                    {
                        exp.SocketErrorReport(this);
                    }
                }
                catch (Exception exp1)
                {
                    DialogResult result = exp.CommonException(this, exp1, consException);
                    // None ends the loop, so general exceptions are never retried.
                    _result = DialogResult.None;
                }

            } while (_result == DialogResult.Retry);
            return b;
        }
        /// <summary>
        /// Sends the same staged list as InsertISDCreditReceived but through
        /// DA_UpdateISDCreditReceived. The list must hold the rows meant for the update.
        /// </summary>
        public bool UpdateISDCreditReceived(out WebtelException.WebtelException webexception)
        {
            bool b = false;
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    byte[] ByteData;
                    binaryformat.DesirializeObjectToByteArray(Lst_GSTISDCREDITRECEIVED, out ByteData);
                    setProperties(remoteClient, ClientDBName);
                    b = db.DA_UpdateISDCreditReceived(remoteClient, ByteData, out webexception);
                    DisposeData(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    _result = exp.SocketAlert(this);
                    if (_result == DialogResult.Yes)
                    {
                        _result = DialogResult.Retry;
                    }
                    else
                    {
                        exp.SocketErrorReport(this);
                    }
                }
                catch (Exception exp1)
                {
                    DialogResult result = exp.CommonException(this, exp1, consException);
                    _result = DialogResult.None;
                }

            } while (_result == DialogResult.Retry);
            return b;
        }
        /// <summary>
        /// AssesseeId and PremiseId are doubles here. Because webexception is ref, the caller's
        /// value is replaced at once. Returns an empty DataSet when the call fails.
        /// </summary>
        public DataSet GetGSTR_2AISDListForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet OutDS = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    setProperties(remoteClient, ClientDBName);
                    OutDS = db.DA_GetGSTR_2AISDListForCompare(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    DisposeData(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    _result = exp.SocketAlert(this);
                    if (_result == DialogResult.Yes)
                    {
                        _result = DialogResult.Retry;
                    }
                    else
                    {
                        exp.SocketErrorReport(this);
                    }
                }
                catch (Exception exp1)
                {
                    DialogResult result = exp.CommonException(this, exp1, consException);
                    _result = DialogResult.None;
                }

            } while (_result == DialogResult.Retry);
            return OutDS;
        }
    }
}
