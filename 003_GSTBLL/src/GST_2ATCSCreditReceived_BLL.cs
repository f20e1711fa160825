/*
 * Stages TCS credit received rows and exchanges them with the server through the db accessor. A
 * caller fills DataGST_2ATCSCreditReceived and calls AddGST2A_TCSCredit, which passes it with the
 * pending child to entity.ConvertToEntity. The caller then calls AddGST2A_TCSCreditRecord to
 * append that child to a private list. The insert and update methods serialize that same list and
 * send it. The two read methods return a DataSet for one assessee, premise, year and month, either
 * as stored data or for comparison. Each server call runs setProperties, the db method and
 * DisposeData inside a do-while loop that repeats only after the user agrees to retry a socket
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

namespace GSTBLL
{
    public partial class GST_2ATCSCreditReceived_BLL : bll_UtilFunction
    {
        #region Exception

        private WebtelException.WebtelException _WException;
        /// <summary>
        /// Shared by every server method. Each catch block sets it before the loop test, and
        /// success leaves through break, so a leftover value never forces another pass.
        /// </summary>
        private DialogResult _result;
        #endregion

        #region private
        /// <summary>
        /// Rows are added only by AddGST2A_TCSCreditRecord and are never removed in this class.
        /// Insert and update therefore both send every row staged on this instance.
        /// </summary>
        private List<EntityPChild> Lst_GST2ATCSCREDITRECEIVED;
        /// <summary>
        /// The child being filled. It is replaced after being queued, so the list keeps the
        /// instance as it was when added.
        /// </summary>
        EntityPChild ObjGST2ATCSCREDITRECEIVED;
        public GST_2ATCSCreditReceived DataGST_2ATCSCreditReceived;
        #endregion
        #region Constructor

        public GST_2ATCSCreditReceived_BLL()
        {
            Lst_GST2ATCSCREDITRECEIVED = new List<EntityPChild>();
            ObjGST2ATCSCREDITRECEIVED = new EntityPChild();
            DataGST_2ATCSCreditReceived = new GST_2ATCSCreditReceived();
        }
        #endregion

        #region AddRecordToDataGST_2ATCSCreditReceived
        /// <summary>
        /// Run this before AddGST2A_TCSCreditRecord for each row; in the other order, a child that
        /// has not been through ConvertToEntity is queued. The header is replaced afterwards, so
        /// the next row cannot alter the one already converted.
        /// </summary>
        public void AddGST2A_TCSCredit()
        {
            entity.ConvertToEntity(ObjGST2ATCSCREDITRECEIVED, DataGST_2ATCSCreditReceived);
            DataGST_2ATCSCreditReceived = new GST_2ATCSCreditReceived();
        }
        #endregion
        #region AddObjGST2ATCSCREDITRECEIVEDToLst_GST2ATCSCREDITRECEIVED
        /// <summary>
        /// Appends the current child and starts a new one.
        /// </summary>
        public void AddGST2A_TCSCreditRecord()
        {
            General.AddObjectToGenericList(Lst_GST2ATCSCREDITRECEIVED, ObjGST2ATCSCREDITRECEIVED);
            ObjGST2ATCSCREDITRECEIVED = new EntityPChild();
        }
        #endregion
        #region InsertGST2A_TCSCreditReceived()

        /// <summary>
        /// Returns the server's result, or false when the loop ends through a catch block.
        /// </summary>
        public bool InsertGST2A_TCSCreditReceived(out WebtelException.WebtelException webexception)
        {
            bool b = false;
            // The out parameter is assigned before the loop because the compiler requires it on
            // paths where the db call throws.
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    byte[] ByteData;                    
                    // The whole list is serialized on each attempt, so a retry resends the same
                    // rows and an empty list is still sent.
                    binaryformat.DesirializeObjectToByteArray(Lst_GST2ATCSCREDITRECEIVED, out ByteData);
                    setProperties(remoteClient, ClientDBName);
                    b = db.DA_InsertGST2A_TCSCREDITRECEIVED(remoteClient, ByteData, out webexception);
                    DisposeData(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    _result = exp.SocketAlert(this);
                    if (_result == DialogResult.Yes)
                    {
                        // Turning Yes into Retry is what lets the while condition repeat the
                        // attempt. Other answers are reported, and the loop stops unless that
                        // answer equals Retry.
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
                    // None ends the loop after CommonException has reported the error. No retry is
                    // offered for non-socket failures.
                    _result = DialogResult.None;
                }

            } while (_result == DialogResult.Retry);
            return b;
        }
        #endregion
        #region UpdateGST2ATCSCreditReceived()
        /// <summary>
        /// Uses the same serialized list as the insert but sends it through
        /// DA_UpdateGST2ATCSCreditReceived.
        /// </summary>
        public bool UpdateGST2ATCSCreditReceived(out WebtelException.WebtelException webexception)
        {
            bool b = false;
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    byte[] ByteData;                    
                    binaryformat.DesirializeObjectToByteArray(Lst_GST2ATCSCREDITRECEIVED, out ByteData);
                    setProperties(remoteClient, ClientDBName);
                    b = db.DA_UpdateGST2ATCSCreditReceived(remoteClient, ByteData, out webexception);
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
        #endregion
        #region GetGST2ATCSCreditData()
        /// <summary>
        /// Returns the DataSet from DA_GetGST2ATCSCreditData, or the empty DataSet created here if
        /// the call fails. Because webexception is ref, the caller's value is replaced immediately.
        /// </summary>
        public DataSet GetGST2ATCSCreditData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet OutDS = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    // Inside the try, so a retried attempt sets the client up again.
                    setProperties(remoteClient, ClientDBName);
                    OutDS = db.DA_GetGST2ATCSCreditData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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
        #endregion
        #region GetGST2ATCSCreditDataForCompare()
        /// <summary>
        /// Identical to GetGST2ATCSCreditData except that it calls DA_GetGST2ATCSCreditForCompare.
        /// It also returns an empty DataSet on failure.
        /// </summary>
        public DataSet GetGST2ATCSCreditDataForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet OutDS = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    setProperties(remoteClient, ClientDBName);
                    OutDS = db.DA_GetGST2ATCSCreditForCompare(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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
        #endregion
    }
}
