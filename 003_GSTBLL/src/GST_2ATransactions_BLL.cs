/*
 * Collects transaction rows and exchanges them with the server through the db accessor.
 * AddDataToBLL converts the current header with the pending child and queues that child in one
 * step. InsertGST_2ATransactions serializes the queue and empties it only when the server reports
 * success. The two read methods pass a period, a ReturnType and a ReturnModule to the db accessor
 * and return the resulting DataSet. Each server method resets _result to None at the start of
 * every attempt and then loops only when the user turns a socket failure into a retry.
 */
using System;
using System.Collections.Generic;
using GSTEntity;
using GSTDALC;
using WebtelException;
using System.Windows.Forms;
using System.Net.Sockets;
using System.Data;
using GSTUtility;

namespace GSTBLL
{
    public partial class GST_2ATransactions_BLL : bll_UtilFunction
    {
        #region Exception
        // WebtelException 
        WebtelException.WebtelException _Wexp;
        /// <summary>
        /// Reset to None at the top of each attempt, so its value before a call does not matter.
        /// </summary>
        DialogResult _result;
        #endregion

        #region Properties
        /// <summary>
        /// Holds rows that have not yet been sent successfully. It is emptied only after an insert
        /// returns true.
        /// </summary>
        private List<EntityPChild> Lst_GSTTRANSACTIONS2A;
        private EntityPChild Obj_GSTTRANSACTIONS2A;
        public GSTEntity.GST_2ATransactions DataGST_GST_2ATransactions;
        #endregion

        #region Constructor
        public GST_2ATransactions_BLL()
        {
            Lst_GSTTRANSACTIONS2A = new List<EntityPChild>();
            Obj_GSTTRANSACTIONS2A = new EntityPChild();
            DataGST_GST_2ATransactions = new GSTEntity.GST_2ATransactions();
        }
        #endregion

        /// <summary>
        /// Runs both staging steps in order: the header and the pending child go to
        /// ConvertToEntity, and then that child is queued. Both objects are replaced afterwards, so
        /// the queued row cannot be changed by the next one.
        /// </summary>
        public void AddDataToBLL()
        {
            entity.ConvertToEntity(Obj_GSTTRANSACTIONS2A, DataGST_GST_2ATransactions);
            DataGST_GST_2ATransactions = new GST_2ATransactions();

            General.AddObjectToGenericList(Lst_GSTTRANSACTIONS2A, Obj_GSTTRANSACTIONS2A);
            Obj_GSTTRANSACTIONS2A = new EntityPChild();
        }
       
        /// <summary>
        /// Serializes all rows added since the last successful insert; the list is cleared once the
        /// insert succeeds. Returns false unless the send completes.
        /// </summary>
        public bool InsertGST_2ATransactions(out WebtelException.WebtelException webexception)
        {
            bool b = false;
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    // Setting None at the start of each attempt is what lets the general catch
                    // block below leave the loop without assigning _result.
                    _result = DialogResult.None;
                    byte[] ByteData;                    
                    binaryformat.DesirializeObjectToByteArray(Lst_GSTTRANSACTIONS2A, out ByteData);
                    setProperties(remoteClient, ClientDBName);
                    b = db.DA_InsertGST_2ATransactions(remoteClient, ByteData, out webexception);
                    // On false or on an exception, the rows stay queued. A later call then sends
                    // them together with any rows added in the meantime.
                    if (b)
                    {
                        Lst_GSTTRANSACTIONS2A.Clear();
                    }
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
                    // _result is already None here because of the assignment at the top of the
                    // try, so the loop ends.
                    DialogResult result = exp.CommonException(this, exp1, consException);
                }

            } while (_result == DialogResult.Retry);
            return b;
        }
        /// <summary>
        /// Passes the period, obj_ReturnType and obj_ReturnModule straight to
        /// DA_GetCurrentMonthData2ATrans. Returns an empty DataSet on failure.
        /// </summary>
        public DataSet GetCurrentMonthData2ATrans(double AssesseeId, double PremiseId, int Fyear, int MonthId, ReturnType obj_ReturnType, ReturnModule obj_ReturnModule, out WebtelException.WebtelException webexception)
        {
            DataSet OutDS = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    _result = DialogResult.None;
                    setProperties(remoteClient, ClientDBName);
                    OutDS = db.DA_GetCurrentMonthData2ATrans(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, obj_ReturnType, obj_ReturnModule, out webexception);
                    DisposeData(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    _result = exp.SocketAlert(this);
                    if (_result == DialogResult.Yes)
                    {
                        // A Yes answer becomes Retry, and the while condition repeats the attempt.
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
                }

            } while (_result == DialogResult.Retry);

            return OutDS;
        }
        /// <summary>
        /// Same flow as GetCurrentMonthData2ATrans but calls DA_GetCurrentMonthData2BTrans.
        /// </summary>
        public DataSet GetCurrentMonthData2BTrans(double AssesseeId, double PremiseId, int Fyear, int MonthId, ReturnType obj_ReturnType, ReturnModule obj_ReturnModule, out WebtelException.WebtelException webexception)
        {
            DataSet OutDS = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    _result = DialogResult.None;
                    setProperties(remoteClient, ClientDBName);
                    OutDS = db.DA_GetCurrentMonthData2BTrans(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, obj_ReturnType, obj_ReturnModule, out webexception);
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
                }

            } while (_result == DialogResult.Retry);

            return OutDS;
        }
    }
}
