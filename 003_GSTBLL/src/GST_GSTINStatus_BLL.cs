/*
 * Queues GSTIN status records for one batch insert and runs several status and search queries
 * through GST_GSTINStatus_DALC. A caller fills DataGST_GST_GSTINStatus and moves it into the
 * pending ObjEPC with AddDataEntGST_GSTINStatus_ToObjEPC_Parent. It then queues ObjEPC with
 * AddObjEPC_TolstEPC and finally calls Insert_GST_GSTINStatus. Each service method sets the
 * remoteClient connection, calls the DALC, and disposes the web reference. It repeats only when
 * the user answers Retry to a socket error; other errors are shown and the method returns its
 * starting value.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;
using GSTUtility;
using GSTEntity;
using System.Windows.Forms;

namespace GSTBLL
{
    public partial class GST_GSTINStatus_BLL : bll_UtilFunction
    {
        /// <summary>
        /// Shared by all methods here. Each catch writes it before the loop test reads it, so a
        /// value left by an earlier call never triggers a retry.
        /// </summary>
        DialogResult msgRes;

        /// <summary>
        /// Pending record. It is public, so a caller can also set its parts directly before
        /// queuing. It is replaced by a new object each time it is queued.
        /// </summary>
        public EntityPChild ObjEPC;
        /// <summary>
        /// Batch for Insert_GST_GSTINStatus, emptied only when that call returns true.
        /// </summary>
        List<EntityPChild> lstEPC;
        public GST_GSTINStatus DataGST_GST_GSTINStatus;
        public GST_GSTINStatus_BLL()
        {
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataGST_GST_GSTINStatus = new GST_GSTINStatus();
        }
        /// <summary>
        /// Must run before AddObjEPC_TolstEPC for the same record, since queuing swaps ObjEPC for a
        /// new object. The staging entity is then reset so the next record starts blank.
        /// </summary>
        public void AddDataEntGST_GSTINStatus_ToObjEPC_Parent()
        {
            DRAMEVIK.StaticTools.DRAMEVIKComUtilities.CloneProperties(ObjEPC, DataGST_GST_GSTINStatus);
            DataGST_GST_GSTINStatus = new GST_GSTINStatus();
        }
        /// <summary>
        /// Queues ObjEPC as it stands and starts a fresh one, so edits made for the next record
        /// cannot reach the queued one.
        /// </summary>
        public void AddObjEPC_TolstEPC()
        {
            lstEPC.Add(ObjEPC);
            ObjEPC = new EntityPChild();
        }
        /// <summary>
        /// Sends the whole batch in one call. Example: with two records queued, a true result
        /// leaves lstEPC empty, while a false result or an error keeps both for the next attempt.
        /// </summary>
        public bool Insert_GST_GSTINStatus(out BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            webexception = new BrasatiaException.BrasatiaException();
            // The success path leaves by break, so the loop test is reached only from a catch, and
            // only a Retry stored there starts another pass.
            do
            {
                try
                {
                    // Serialized inside the loop, so each retry sends the batch as it is at that
                    // moment.
                    byte[] arrBytes = bll_UtilFunction.SerializeObjectToBytes(lstEPC);
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    retValue = GST_GSTINStatus_DALC.Insert_GST_GSTINStatus(remoteClient, arrBytes, out webexception);
                    if (retValue)
                    {
                        lstEPC.Clear();
                    }
                    WebRefManager.DisposeWebRef(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    msgRes = ShowSocketError();
                    if (msgRes == System.Windows.Forms.DialogResult.Retry)
                    {
                        msgRes = System.Windows.Forms.DialogResult.Retry;
                        continue;
                    }
                    else
                    {
                        HandleNetworkError();
                        continue;
                    }
                }
                catch (System.Exception ex)
                {
                    System.Windows.Forms.DialogResult result = ShowException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name);
                    msgRes = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            }
            while (msgRes == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }

        /// <summary>
        /// Calls GST_GSTINStatus_DALC.GetGST_GSTINStatus with only the connection. If the call
        /// fails without a retry, the empty DataSet made here is returned.
        /// </summary>
        public DataSet GetGST_GSTINStatus(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // Whatever webexception held on entry is discarded. Afterwards it refers to the
            // instance the DALC call sets, or to this fresh one if that call throws first.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    ds = GST_GSTINStatus_DALC.GetGST_GSTINStatus(remoteClient, out webexception);
                    WebRefManager.DisposeWebRef(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    msgRes = ShowSocketError();
                    if (msgRes == System.Windows.Forms.DialogResult.Retry)
                    {
                        msgRes = System.Windows.Forms.DialogResult.Retry;
                        continue;
                    }
                    else
                    {
                        HandleNetworkError();
                        continue;
                    }
                }
                catch (System.Exception ex)
                {
                    System.Windows.Forms.DialogResult result = ShowException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name);
                    msgRes = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            }
            while (msgRes == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Same shape as GetGST_GSTINStatus but calls GetGST_FilingStatus, and it also replaces the
        /// incoming webexception.
        /// </summary>
        public DataSet GetGST_FilingStatus(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    ds = GST_GSTINStatus_DALC.GetGST_FilingStatus(remoteClient, out webexception);
                    WebRefManager.DisposeWebRef(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    msgRes = ShowSocketError();
                    if (msgRes == System.Windows.Forms.DialogResult.Retry)
                    {
                        msgRes = System.Windows.Forms.DialogResult.Retry;
                        continue;
                    }
                    else
                    {
                        HandleNetworkError();
                        continue;
                    }
                }
                catch (System.Exception ex)
                {
                    System.Windows.Forms.DialogResult result = ShowException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name);
                    msgRes = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            }
            while (msgRes == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Queries filing-status details for the given GSTIN list. The list itself is not changed.
        /// </summary>
        public DataSet GetGST_FilingStatusDeatils(List<string> Gstin, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    // The list is turned into one argument by RemoveDuplicatesAndConvertToString
                    // inside the try. An exception from that helper is therefore shown by the
                    // general catch, and the method returns the empty DataSet.
                    ds = GST_GSTINStatus_DALC.GetGST_FilingStatusDeatils(remoteClient, bll_UtilFunction.RemoveDuplicatesAndConvertToString(Gstin), out webexception);
                    WebRefManager.DisposeWebRef(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    msgRes = ShowSocketError();
                    if (msgRes == System.Windows.Forms.DialogResult.Retry)
                    {
                        msgRes = System.Windows.Forms.DialogResult.Retry;
                        continue;
                    }
                    else
                    {
                        HandleNetworkError();
                        continue;
                    }
                }
                catch (System.Exception ex)
                {
                    System.Windows.Forms.DialogResult result = ShowException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name);
                    msgRes = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            }
            while (msgRes == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// SearchGSTIN is passed exactly as given; no trimming or checks happen here.
        /// </summary>
        public DataSet GetGST_GSTINStatusByGSTIN(string SearchGSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    ds = GST_GSTINStatus_DALC.GetGST_GSTINStatusByGSTIN(remoteClient, SearchGSTIN, out webexception);
                    WebRefManager.DisposeWebRef(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    msgRes = ShowSocketError();
                    if (msgRes == System.Windows.Forms.DialogResult.Retry)
                    {
                        msgRes = System.Windows.Forms.DialogResult.Retry;
                        continue;
                    }
                    else
                    {
                        HandleNetworkError();
                        continue;
                    }
                }
                catch (System.Exception ex)
                {
                    System.Windows.Forms.DialogResult result = ShowException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name);
                    msgRes = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            }
            while (msgRes == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Bulk search read that takes no arguments besides the connection.
        /// </summary>
        public DataSet GstBLL_GetDataSearchBulk(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    // The DALC result goes through ConvertDatatableToDataSet, so this method
                    // returns a DataSet like the other queries.
                    ds = bll_UtilFunction.ConvertDatatableToDataSet(GST_GSTINStatus_DALC.GstBLL_GetDataSearchBulk(remoteClient, out webexception));
                    WebRefManager.DisposeWebRef(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    msgRes = ShowSocketError();
                    if (msgRes == System.Windows.Forms.DialogResult.Retry)
                    {
                        msgRes = System.Windows.Forms.DialogResult.Retry;
                        continue;
                    }
                    else
                    {
                        HandleNetworkError();
                        continue;
                    }
                }
                catch (System.Exception ex)
                {
                    System.Windows.Forms.DialogResult result = ShowException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name);
                    msgRes = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            }
            while (msgRes == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
        /// <summary>
        /// Like the insert, it takes webexception as out. It returns the DALC's bool, or false when
        /// the call fails without a retry.
        /// </summary>
        public bool DeleteSearchData(out BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    retValue = GST_GSTINStatus_DALC.DeleteSearchData(remoteClient, out webexception);
                    WebRefManager.DisposeWebRef(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    msgRes = ShowSocketError();
                    if (msgRes == System.Windows.Forms.DialogResult.Retry)
                    {
                        msgRes = System.Windows.Forms.DialogResult.Retry;
                        continue;
                    }
                    else
                    {
                        HandleNetworkError();
                        continue;
                    }
                }
                catch (System.Exception ex)
                {

                    System.Windows.Forms.DialogResult result = ShowException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name);
                    msgRes = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            }
            while (msgRes == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }

    }
}
