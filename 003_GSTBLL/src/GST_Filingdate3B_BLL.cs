/*
 * Builds a list of GST_Filingdate3b records and sends it, or reads stored data, through
 * GST_FilingDate3B_DALC. Each AddData call copies the public Data entity into a new EntityPChild
 * and appends it to the public Lst. The caller repeats filling Data and calling AddData once per
 * record, then calls Insert_Data. Every service call sets the remoteClient connection, calls the
 * DALC, and disposes the web reference. It loops only while the user answers Retry to a socket
 * error.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;
using GSTUtility;
using GSTEntity;

namespace GSTBLL 
{
    public partial class GST_Filingdate3B_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException exception;
        /// <summary>
        /// Last dialog answer. Only a Retry stored by the socket catch makes a method loop again,
        /// because every catch writes it before the loop test.
        /// </summary>
        System.Windows.Forms.DialogResult msgRes;

        /// <summary>
        /// Public, so callers can read or change the queued records directly. Insert_Data does not
        /// clear it.
        /// </summary>
        public List<EntityPChild> Lst;
        EntityPChild Obj_EP_Child;
        public GST_Filingdate3b Data;
        public GST_Filingdate3B_BLL()
        {
            Obj_EP_Child = new EntityPChild();
            Data = new GST_Filingdate3b();
            Lst = new List<EntityPChild>();
        }
        /// <summary>
        /// Does in one call what the other BLL classes split into two. It copies the staged values
        /// onto the pending record, queues that record, and resets both the staging entity and the
        /// pending record so the next AddData starts blank.
        /// </summary>
        public void AddData()
        {
            DRAMEVIK.StaticTools.DRAMEVIKComUtilities.CloneProperties(Obj_EP_Child, Data);
            Data = new GST_Filingdate3b();
            Lst.Add(Obj_EP_Child);
            Obj_EP_Child = new EntityPChild();
        }
        /// <summary>
        /// Serializes all of Lst and sends it in one call. Lst keeps its records after a true
        /// result, so a second call sends them again together with any added since.
        /// </summary>
        public bool Insert_Data(out BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            // Set first so the out parameter still holds an object if the DALC call throws before
            // assigning it.
            webexception = new BrasatiaException.BrasatiaException();
            // A socket error answered with Retry repeats the whole attempt, including serializing
            // Lst again. Any other outcome ends the loop, and on an error retValue stays false.
            do
            {
                try
                {
                    byte[] arrBytes = bll_UtilFunction.SerializeObjectToBytes(Lst);
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    retValue = GST_FilingDate3B_DALC.Insert_Data(remoteClient, arrBytes, out webexception);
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
        /// Year-level query that passes assessee, premise and year to
        /// GST_FilingDate3B_DALC.GetCurrentYearData. If an error is not retried, the empty DataSet
        /// made here is returned.
        /// </summary>
        public DataSet GetCurrentYearData(long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    ds = GST_FilingDate3B_DALC.GetCurrentYearData(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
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
        /// Adds MonthId to the same keys and calls the month-level DALC query. Error handling
        /// matches GetCurrentYearData.
        /// </summary>
        public DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {

                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    ds = GST_FilingDate3B_DALC.GetCurrentMonthData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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
