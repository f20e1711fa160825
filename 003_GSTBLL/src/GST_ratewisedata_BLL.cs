/*
 * Builds rate-wise records into a batch and inserts them through the data layer. It also reads,
 * lists by invoice, or deletes stored rate-wise data for an assessee, premise and financial year.
 * A record is filled in _ratewisedata, AddRateWise attaches it to the pending child, and
 * AddRatewiseRecord queues that child. InsertRatewiseData serializes the whole queue and empties
 * it only when the insert reports success. Every data call first runs Dm_UpdateClientDatabase and
 * commits after the call. On a socket error the user is asked to retry or the application exits;
 * any other exception is reported and stops the loop.
 */
using System;
using System.Data;
using System.Windows.Forms;
using BrasatiaException;
using GST_Extention.Method;
using System.Collections.Generic;
using GSTEntity;
using GSTDALC;
using GSTUtility;

namespace GSTBLL
{
    public partial class GST_ratewisedata_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException webexception;

        /// <summary>
        /// Queue of children waiting for InsertRatewiseData, filled by AddRatewiseRecord.
        /// </summary>
        List<EntityPChild> lstEntityChildAnx;

        EntityPChild EntityChildAnx;

        /// <summary>
        /// The record the caller fills. AddRateWise stores it and puts a new instance in this
        /// field, so later writes through the field go to a new record.
        /// </summary>
        public GST_ratewisedata _ratewisedata;

        public GST_ratewisedata_BLL()
        {
            lstEntityChildAnx = new List<EntityPChild>();
            EntityChildAnx = new EntityPChild();
            _ratewisedata = new GST_ratewisedata();
        }

        /// <summary>
        /// Retry state shared by every loop in the class. Only the socket-error path with Retry
        /// sets it to Yes, and the other exception path sets None. So a Yes left over from an
        /// earlier call cannot keep a later loop running after an error.
        /// </summary>
        DialogResult dr;

        /// <summary>
        /// Attaches the filled record to the pending child and starts a new record. Call it before
        /// AddRatewiseRecord so the record goes into the child that is queued.
        /// </summary>
        public void AddRateWise()
        {
            GSTCommonMethod.GetEntityPChild(EntityChildAnx, _ratewisedata);
            _ratewisedata = new GST_ratewisedata();
        }

        /// <summary>
        /// Queues the pending child and replaces it with a new one. The queue is cleared after a
        /// successful insert, so records queued earlier are not sent again by a later insert.
        /// </summary>
        public void AddRatewiseRecord()
        {
            GSTCommonMethod.AddToList(lstEntityChildAnx, EntityChildAnx);
            EntityChildAnx = new EntityPChild();
        }

        #region INSERT

        /// <summary>
        /// Sends the serialized queue in one call. On success the queue is cleared before the
        /// commit. On a false result the queue is kept, so a later call sends the same records plus
        /// any added since. After Retry the queue is serialized again, which picks up its current
        /// contents.
        /// </summary>
        public bool InsertRatewiseData(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    byte[] bytedata = GSTCommonMethod.ObjectToByteArray(lstEntityChildAnx);
                    bool flag = Dm_UpdateClientDatabase(remoteClient, ClientDBName);
                    result = GST_ratewisedata_DALC.InsertRateWiseData(remoteClient, bytedata, out webexception);
                    if (result)
                    {
                        lstEntityChildAnx.Clear();
                    }
                    GSTCommonMethod.CommitTransaction(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException se)
                {
                    dr = GSTCommonMethod.ConnectionRetryDialogbox(this);
                    if (dr == DialogResult.Retry)
                    {
                        dr = DialogResult.Yes;
                    }
                    else
                    {
                        GSTCommonMethod.ApplicationExit(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult resb = ExceptionHandlerMethod(this, ex, Exceptionstr);
                    // Setting None fails the loop test, so the method returns false after the
                    // error is reported.
                    dr = DialogResult.None;
                }
            }
            while (dr == DialogResult.Yes);
            return result;

        }
        #endregion

        #region GET
        /// <summary>
        /// Returns the data set from GetCurrentMonthData for the year, or the empty DataSet created
        /// here if an error ends the loop first.
        /// </summary>
        public DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool flag = Dm_UpdateClientDatabase(remoteClient, ClientDBName);
                    ds = GST_ratewisedata_DALC.GetCurrentMonthData(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    GSTCommonMethod.CommitTransaction(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException se)
                {
                    dr = GSTCommonMethod.ConnectionRetryDialogbox(this);
                    if (dr == DialogResult.Retry)
                    {
                        dr = DialogResult.Yes;
                    }
                    else
                    {
                        GSTCommonMethod.ApplicationExit(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult resb = ExceptionHandlerMethod(this, ex, Exceptionstr);
                    dr = DialogResult.None;
                }
            }
            while (dr == DialogResult.Yes);
            return ds;
        }
        #endregion

        #region DELETE
        /// <summary>
        /// Deletes stored rate-wise data for the assessee, premise and year. It does not touch the
        /// queue, so records queued before a delete are still sent by the next insert.
        /// </summary>
        public bool DeleteDataRateWise(long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool flag = Dm_UpdateClientDatabase(remoteClient, ClientDBName);
                    result = GST_ratewisedata_DALC.DeleteDataRateWise(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    GSTCommonMethod.CommitTransaction(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException se)
                {
                    dr = GSTCommonMethod.ConnectionRetryDialogbox(this);
                    if (dr == DialogResult.Retry)
                    {
                        dr = DialogResult.Yes;
                    }
                    else
                    {
                        GSTCommonMethod.ApplicationExit(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult resb = ExceptionHandlerMethod(this, ex, Exceptionstr);
                    dr = DialogResult.None;
                }
            }
            while (dr == DialogResult.Yes);
            return result;
        }
        #endregion        

        #region GET
        /// <summary>
        /// Same loop as GetCurrentMonthData, reading the stored rate-wise rows for the year.
        /// </summary>
        public DataSet GetRateWiseData(long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool flag = Dm_UpdateClientDatabase(remoteClient, ClientDBName);
                    ds = GST_ratewisedata_DALC.GetRateWiseData(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    GSTCommonMethod.CommitTransaction(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException se)
                {
                    dr = GSTCommonMethod.ConnectionRetryDialogbox(this);
                    if (dr == DialogResult.Retry)
                    {
                        dr = DialogResult.Yes;
                    }
                    else
                    {
                        GSTCommonMethod.ApplicationExit(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult resb = ExceptionHandlerMethod(this, ex, Exceptionstr);
                    dr = DialogResult.None;
                }
            }
            while (dr == DialogResult.Yes);
            return ds;
        }
        #endregion

        #region GET
        /// <summary>
        /// Passes Formtype, section and POS to the data layer unchanged, with no checks here.
        /// Returns an empty DataSet if an error ends the loop first.
        /// </summary>
        public DataSet GetInvoiceWiseData(long AssesseeId, long PremiseId, int Fyear, int Formtype, GSTUtility.ReturnModule section, string POS, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool flag = Dm_UpdateClientDatabase(remoteClient, ClientDBName);
                    ds = GST_ratewisedata_DALC.GetInvoiceWiseData(remoteClient, AssesseeId, PremiseId, Fyear, Formtype, section, POS, out webexception);
                    GSTCommonMethod.CommitTransaction(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException se)
                {
                    dr = GSTCommonMethod.ConnectionRetryDialogbox(this);
                    if (dr == DialogResult.Retry)
                    {
                        dr = DialogResult.Yes;
                    }
                    else
                    {
                        GSTCommonMethod.ApplicationExit(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult resb = ExceptionHandlerMethod(this, ex, Exceptionstr);
                    dr = DialogResult.None;
                }
            }
            while (dr == DialogResult.Yes);
            return ds;
        }
        #endregion
    }
}
