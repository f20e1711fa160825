/*
 * Builds GST_Gstr7AMD records in two steps and sends them as one batch, or reads a month's data,
 * through GSTR7AMD_DALC. The caller fills _GST_Gstr7AMD and copies it into the pending record with
 * AddGst_GSTR7AMD. It then queues that record with AddGst_GSTR7AMDRecord and finally calls
 * GSTR7AMD_Insert. Service calls set the remoteClient connection, call the DALC, and dispose the
 * web reference. They loop only while the user answers Retry to a socket error.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;
using GSTUtility;
using GSTEntity;

namespace GSTBLL 
{
    public partial class Gst_GSTR7AMD_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException exception;
        /// <summary>
        /// Last dialog answer. Each catch writes it before the loop test, so a stale value cannot
        /// cause a retry.
        /// </summary>
        System.Windows.Forms.DialogResult msgRes;

        /// <summary>
        /// Batch read by GSTR7AMD_Insert.
        /// </summary>
        List<EntityPChild> Lst_EP_Child;
        EntityPChild Obj_EP_Child;
        public GST_Gstr7AMD _GST_Gstr7AMD;
        public Gst_GSTR7AMD_BLL()
        {
            Lst_EP_Child = new List<EntityPChild>();
            Obj_EP_Child = new EntityPChild();
            _GST_Gstr7AMD = new GST_Gstr7AMD();
        }
        /// <summary>
        /// Must come before AddGst_GSTR7AMDRecord for the same record. Afterwards _GST_Gstr7AMD is
        /// blank again for the next record.
        /// </summary>
        public void AddGst_GSTR7AMD()
        {
            DRAMEVIK.StaticTools.DRAMEVIKComUtilities.CloneProperties(Obj_EP_Child, _GST_Gstr7AMD);
            _GST_Gstr7AMD = new GST_Gstr7AMD();
        }
        /// <summary>
        /// Queues the pending record as it stands and starts a new one, so building the next record
        /// does not change the queued one.
        /// </summary>
        public void AddGst_GSTR7AMDRecord()
        {
            Lst_EP_Child.Add(Obj_EP_Child);
            Obj_EP_Child = new EntityPChild();
        }

        /// <summary>
        /// Sends every queued amendment record in one call. The list is cleared after a successful
        /// insert.
        /// </summary>
        public bool GSTR7AMD_Insert(out BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Serialized on each pass, so a retry after a socket error resends the batch
                    // unchanged.
                    byte[] arrBytes = bll_UtilFunction.SerializeObjectToBytes(Lst_EP_Child);
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    retValue = GSTR7AMD_DALC.GSTR7AMD_Insert(remoteClient, arrBytes, out webexception);
                    // A false result or an error leaves the batch queued. Example: with four
                    // records queued and a false result, all four remain.
                    if (retValue)
                    {
                        Lst_EP_Child.Clear();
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
        /// Passes assessee, premise, year and month to GSTR7AMD_DALC. If an error is not retried,
        /// the empty DataSet made here is returned.
        /// </summary>
        public System.Data.DataSet GSTR7AMD_GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    ds = GSTR7AMD_DALC.GSTR7AMD_GetCurrentMonthData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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
    }
}
