/*
 * Reads premise lists through GST_GetAll2ASingleClick_DALC and queues GST_CashPayable records for
 * one batch insert. Both readers pass formType, Fyear and MonthId straight to the DALC; when the
 * caller omits them, they default to an empty string and zeros. Records are built by filling
 * Data_CashPayable and calling AddData, then sent with InsertData, which goes through
 * GST_CashPayable_DALC. All service calls share the same connect, call, dispose and
 * retry-on-socket-error loop.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;
using GSTUtility;
using GSTEntity;
using DRAMEVIK.StaticTools;

namespace GSTBLL 
{
    public partial class GST_GetAll2ASingleClick_BLL : bll_UtilFunction
    {
        /// <summary>
        /// Last dialog answer. Each catch sets it before the loop test, so only a Retry from the
        /// socket dialog repeats an attempt.
        /// </summary>
        System.Windows.Forms.DialogResult msgRes;

        /// <summary>
        /// Public queue filled by AddData and read by InsertData.
        /// </summary>
        public List<EntityPChild> LstCashPayable;
        EntityPChild Obj_EPC;
        public GST_CashPayable Data_CashPayable;
        public GST_GetAll2ASingleClick_BLL()
        {
            LstCashPayable = new List<EntityPChild>();
            Obj_EPC = new EntityPChild();
            Data_CashPayable = new GST_CashPayable();
        }

        /// <summary>
        /// Restricted to userID, unlike GetAll2APremiseMaster. The optional filters are passed
        /// unchanged, so how an empty formType or a zero year and month is treated is decided by
        /// the DALC.
        /// </summary>
        public DataSet GetAssigned2APremiseMaster(long userID, out BrasatiaException.BrasatiaException webexception, string formType="", int Fyear=0, int MonthId=0)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    ds = GST_GetAll2ASingleClick_DALC.GetAssigned2APremiseMaster(remoteClient, userID, out webexception,formType,Fyear,MonthId);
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
        /// Same query without a user restriction. The empty DataSet from the start is returned if
        /// the call fails without a retry.
        /// </summary>
        public DataSet GetAll2APremiseMaster(out BrasatiaException.BrasatiaException webexception, string formType="", int Fyear=0, int MonthId=0)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    ds = GST_GetAll2ASingleClick_DALC.GetAll2APremiseMaster(remoteClient, out webexception,formType,Fyear,MonthId);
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
		/// Copies the staged values onto the pending record, queues it, and replaces both with
		/// fresh objects, so each call adds exactly one record.
		/// </summary>
		public void AddData()
        {
            DRAMEVIK.StaticTools.DRAMEVIKComUtilities.CloneProperties(Obj_EPC, Data_CashPayable);
            Data_CashPayable = new GST_CashPayable();

            LstCashPayable.Add(Obj_EPC);
            Obj_EPC = new EntityPChild();
        }
        /// <summary>
        /// Serializes all of LstCashPayable and sends it. A true result does not clear the list, so
        /// a repeated call sends those records again.
        /// </summary>
        public bool InsertData(out BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Serialized on each pass, so a retry resends whatever the list holds at that
                    // moment.
                    byte[] arrBytes = bll_UtilFunction.SerializeObjectToBytes(LstCashPayable);
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    retValue = GST_CashPayable_DALC.InsertData(remoteClient, arrBytes, out webexception);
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
