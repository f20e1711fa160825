/*
 * Collects file-token records on the client and sends them, or fetches token data, through
 * GST_FileToken_DALC over the remoteClient connection. A caller fills Data_GST_FileTokenMaster and
 * Data_GST_FileTokenDetail, moves each into the pending EntityPChild with Add_GST_FileTokenMaster
 * and Add_GST_FileTokenDetail, then queues that record with Add_GST_FileTokenRecord. Insert or
 * Update then serializes the whole queue and sends it in one call. Every service method uses the
 * same pattern: set the connection state, call the DALC, and dispose the web reference. On a
 * socket error it loops while the user answers Retry; any other error is shown once and the method
 * returns its starting value.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;
using GSTUtility;
using GSTEntity;

namespace GSTBLL 
{
    public partial class GST_FileToken_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException exception;
        /// <summary>
        /// Holds the last answer from an error dialog. Each catch writes it before the loop test
        /// reads it, and the success path leaves by break, so a value left over from an earlier
        /// call never causes a retry.
        /// </summary>
        System.Windows.Forms.DialogResult msgRes;

        /// <summary>
        /// Finished records waiting for Insert or Update. It is emptied only after one of them
        /// returns true, so a failed send keeps the records for another attempt.
        /// </summary>
        List<EntityPChild> Lst_EP_Child;
        /// <summary>
        /// The record being assembled. Both Add_GST_FileTokenMaster and Add_GST_FileTokenDetail
        /// write into this same object until Add_GST_FileTokenRecord queues it and starts a new
        /// one.
        /// </summary>
        EntityPChild Obj_EP_Child;
        /// <summary>
        /// Public staging entity the caller fills before Add_GST_FileTokenMaster. Its values reach
        /// the pending record through CloneProperties, and the field is then replaced by a blank
        /// instance.
        /// </summary>
        public GST_FileTokenMaster Data_GST_FileTokenMaster;
        /// <summary>
        /// Staging entity for the detail part, filled before Add_GST_FileTokenDetail and replaced
        /// by a blank instance after it.
        /// </summary>
        public GST_FileTokenDetail Data_GST_FileTokenDetail;
        /// <summary>
        /// Creates all four working objects, so the first Add call already has a pending record and
        /// staging entities to work with.
        /// </summary>
        public GST_FileToken_BLL()
        {
            Lst_EP_Child = new List<EntityPChild>();
            Obj_EP_Child = new EntityPChild();
            Data_GST_FileTokenMaster = new GST_FileTokenMaster();
            Data_GST_FileTokenDetail = new GST_FileTokenDetail();
        }
        /// <summary>
        /// First step of building a record: the master values go onto Obj_EP_Child itself. It must
        /// run before Add_GST_FileTokenRecord, because that method hands Obj_EP_Child to the queue
        /// and replaces it.
        /// </summary>
        public void Add_GST_FileTokenMaster()
        {
            //to add Entity/data GST_FileTokenMaster to parent object of child GST_FileToken_FileTokenMaster
            DRAMEVIK.StaticTools.DRAMEVIKComUtilities.CloneProperties(Obj_EP_Child, Data_GST_FileTokenMaster);
            // A blank master is put in place so values entered for this record do not carry over
            // into the next one.
            Data_GST_FileTokenMaster = new GST_FileTokenMaster();
        }
        /// <summary>
        /// Targets the GST_FileMain_FileTokenDetails member of the pending record, so it fills the
        /// same record the master went into. Like the master step, it must come before
        /// Add_GST_FileTokenRecord.
        /// </summary>
        public void Add_GST_FileTokenDetail()
        {
            //to add Entity/data object Data_GST_FileTokenDetail to parent object of child GST_FileToken_FileTokenDetails
            DRAMEVIK.StaticTools.DRAMEVIKComUtilities.CloneProperties(Obj_EP_Child.GST_FileMain_FileTokenDetails, Data_GST_FileTokenDetail);
            // Reset for the same reason as the master, so the next detail starts blank.
            Data_GST_FileTokenDetail = new GST_FileTokenDetail();
        }
        /// <summary>
        /// Ends the record: the pending object joins the queue as it stands, whether or not both
        /// Add steps ran for it.
        /// </summary>
        public void Add_GST_FileTokenRecord()
        {
            //to add child types one by one to a List like below with .Add
            Lst_EP_Child.Add(Obj_EP_Child);
            // The queue now holds this object, so a new one is started; otherwise building the
            // next record would change the one already queued.
            Obj_EP_Child = new EntityPChild();
        }
        /// <summary>
        /// Sends every queued record in one call. It returns the service's result, or false if no
        /// call completed. A successful call empties the queue, so the next call sends only the
        /// records queued after it.
        /// </summary>
        public bool Insert(out BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            // The out parameter gets a fresh instance first, so it still holds an object if the
            // DALC call throws before setting it.
            webexception = new BrasatiaException.BrasatiaException();
            // Each pass is one attempt. A successful attempt reaches the break and leaves without
            // testing msgRes. Every catch sets msgRes and continues to the loop test, so only a
            // Retry answer to the socket dialog starts another pass.
            do
            {
                try
                {
                    // The queue is serialized again on every pass, so a retry sends the same
                    // records once more.
                    byte[] arrBytes = bll_UtilFunction.SerializeObjectToBytes(Lst_EP_Child);
                    // The connection state must be set for ClientDBName before the DALC call that
                    // uses remoteClient.
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    retValue = GST_FileToken_DALC.Insert(remoteClient, arrBytes, out webexception);
                    // Clearing only on success keeps the records for a retry or for a later call.
                    // Example: with three records queued and a false result, all three stay
                    // queued.
                    if (retValue)
                    {
                        Lst_EP_Child.Clear();
                    }
                    // If disposing throws after a true result, retValue is already true and the
                    // queue is already cleared. The method then shows the error and still returns
                    // true.
                    WebRefManager.DisposeWebRef(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    msgRes = ShowSocketError();
                    if(msgRes == System.Windows.Forms.DialogResult.Retry)
                    {
                        msgRes = System.Windows.Forms.DialogResult.Retry;
                        continue;
                    }
                    else
                    {
                        // For any answer other than Retry, HandleNetworkError runs. The loop test
                        // then sees the non-Retry answer stored above, and the method returns
                        // retValue, which is still false unless the DALC call had already
                        // succeeded.
                        HandleNetworkError();
                        continue;
                    }
                }
                catch (System.Exception ex)
                {
                    // Any other error is shown with this method's name. msgRes is set to None so
                    // the loop test ends the loop and the current result is returned.
                    System.Windows.Forms.DialogResult result = ShowException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name);
                    msgRes = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            }
            while(msgRes == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }

        /// <summary>
        /// Same send-and-retry flow as Insert, but through GST_FileToken_DALC.Update. It uses the
        /// same queue, so records built with the Add methods go to whichever of the two is called,
        /// and a true result empties the queue.
        /// </summary>
        public bool Update(out BrasatiaException.BrasatiaException webexception)
        {
            bool retValue = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    byte[] arrBytes = bll_UtilFunction.SerializeObjectToBytes(Lst_EP_Child);
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    retValue = GST_FileToken_DALC.Update(remoteClient, arrBytes, out webexception);
                    if (retValue)
                    {
                        Lst_EP_Child.Clear();
                    }
                    WebRefManager.DisposeWebRef(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    msgRes = ShowSocketError();
                    if(msgRes == System.Windows.Forms.DialogResult.Retry)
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
            while(msgRes == System.Windows.Forms.DialogResult.Retry);
            return retValue;
        }

        /// <summary>
        /// Passes the four keys to GST_FileToken_DALC.GetCurrentMonthData and returns its DataSet.
        /// If an error is not retried, the empty DataSet created here is returned rather than null.
        /// </summary>
        public System.Data.DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    ds = GST_FileToken_DALC.GetCurrentMonthData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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
            while(msgRes == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Overload that also passes FormType to the DALC. Retry handling and the empty-DataSet
        /// default are the same as in the overload above.
        /// </summary>
        public System.Data.DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, int FormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    ds = GST_FileToken_DALC.GetCurrentMonthData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, FormType, out webexception);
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
            while(msgRes == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Same retry pattern. obj_ReturnType and obj_ReturnModule are passed unchanged to
        /// GST_FileToken_DALC.GetToken.
        /// </summary>
        public DataSet GetToken(long AssesseeId, long PremiseId, int Fyear, int MonthId, ReturnType obj_ReturnType, ReturnModule obj_ReturnModule, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    ds = GST_FileToken_DALC.GetToken(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, obj_ReturnType, obj_ReturnModule, out webexception);
                    WebRefManager.DisposeWebRef(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    msgRes = ShowSocketError();
                    if(msgRes == System.Windows.Forms.DialogResult.Retry)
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
            while(msgRes == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Takes the same arguments as GetToken but calls GST_FileToken_DALC.GetToken1, so the two
        /// differ only in which DALC query runs.
        /// </summary>
        public DataSet GetToken1(long AssesseeId, long PremiseId, int Fyear, int MonthId, ReturnType obj_ReturnType, ReturnModule obj_ReturnModule, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    ds = GST_FileToken_DALC.GetToken1(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, obj_ReturnType, obj_ReturnModule, out webexception);
                    WebRefManager.DisposeWebRef(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    msgRes = ShowSocketError();
                    if(msgRes == System.Windows.Forms.DialogResult.Retry)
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
            while(msgRes == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Takes no month, only the year and return type, and calls
        /// GST_FileToken_DALC.GetTokenAnnual inside the same retry loop.
        /// </summary>
        public DataSet GetTokenAnnual(long AssesseeId, long PremiseId, int Fyear, ReturnType obj_ReturnType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bll_UtilFunction.SetClientConnectionState(remoteClient, ClientDBName);
                    ds = GST_FileToken_DALC.GetTokenAnnual(remoteClient, AssesseeId, PremiseId, Fyear, obj_ReturnType, out webexception);
                    WebRefManager.DisposeWebRef(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    msgRes = ShowSocketError();
                    if(msgRes == System.Windows.Forms.DialogResult.Retry)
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
            while(msgRes == System.Windows.Forms.DialogResult.Retry);
            return ds;
        }
    }
}
