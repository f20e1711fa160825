/*
 * Stages rows for a set of GST registers and pushes them to a remote host, and reads staging
 * success, error and pending data, config file text, service status, a GSTIN list and an editing
 * log back from it. For each register, the caller fills a public data object and an AddGST_…
 * method puts it into a pending child. An Add…Record method then appends that child to a
 * per-register list, and the matching UpdateStagingDataFor… method serializes the whole list and
 * sends it. The list is cleared only when the send reports success. Every method that calls the
 * host uses the same do/while shape: a normal return breaks out, a SocketException asks for a
 * network-check answer and loops on Retry, and any other exception is shown with this.Name and
 * ends the loop. The loop flag dialogResult is one field shared by all of these methods.
 */
using System;
using System.Collections.Generic;

using GSTEntity;
using GSTDALC;

using System.Net.Sockets;
using System.Windows.Forms;

using BrasatiaException;
using System.Data;

namespace GSTBLL
{
    public partial class GST_StagingErrorList_BLL : bll_UtilFunction
    {
        /// <summary>
        /// Methods that declare a parameter named webexception use that parameter, because it hides
        /// this field inside them. None of the methods here assigns the field itself.
        /// </summary>
        BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Shared by every method as the loop condition. The SocketException handlers set it to the
        /// user's answer and the other exception handlers clear it, so a call that succeeds first
        /// time leaves it as it was.
        /// </summary>
        DialogResult dialogResult;

        #region PartyMaster

        /// <summary>
        /// Party-master rows waiting to be sent. AddPartyMasterRecord appends to this list.
        /// UpdateStagingDataForPartyMaster serializes the whole list and clears it only after a
        /// successful send. An empty list is still serialized and sent.
        /// </summary>
        List<EntityPChild> lstPChildPartyMaster = new List<EntityPChild>();
        /// <summary>
        /// The party-master child currently being filled. AddGST_PartyMaster writes into it, and
        /// AddPartyMasterRecord moves it into the list and starts a new one.
        /// </summary>
        EntityPChild PChildPartyMaster = new EntityPChild();
        /// <summary>
        /// Public so the caller can set one row's values directly before calling
        /// AddGST_PartyMaster, which hands this object over and replaces the field with a new
        /// instance.
        /// </summary>
        public GST_PushPartyMaster DataGST_PartyMaster = new GST_PushPartyMaster();
        /// <summary>
        /// Staging-log counterpart of AddGST_PartyMaster. The fields it touches are declared in the
        /// Staging Editing Details region. With AddStagingTablesRecord and
        /// InsertStagingEditingDetails it forms the same fill, add and send sequence as each
        /// register.
        /// </summary>
        public void AddGST_StagingLogsMaster()
        {
            gJMethodClass.gJMethod_AddItemtoMasterClass(PChildStagingHistorySummaryMaster, DataGST_StagingLog);
            // Replacing the field sends the caller's next writes to a new object rather than to
            // the one just handed to the child.
            DataGST_StagingLog = new GST_StagingLog();
        }
        /// <summary>
        /// Appends the staging-log child to lstPChildStagingHistorySummaryMaster and starts a fresh
        /// child. Call it after AddGST_StagingLogsMaster and before InsertStagingEditingDetails, or
        /// the row is not in the payload.
        /// </summary>
        public void AddStagingTablesRecord()
        {
            gJMethodClass.gJMethod_AddChildMasterToList(lstPChildStagingHistorySummaryMaster, PChildStagingHistorySummaryMaster);
            PChildStagingHistorySummaryMaster = gJMethodClass.gJMethod_ReturnNewChildMaster();
        }
        /// <summary>
        /// Window-service-log counterpart. It puts DataGst_WindowServiceLog into PChildServiceLog,
        /// both declared in the WindowServiceLog region, and gives the caller a new data object.
        /// </summary>
        public void AddGST_WindowServiceMaster()
        {
            gJMethodClass.gJMethod_AddItemtoMasterClass(PChildServiceLog, DataGst_WindowServiceLog);
            DataGst_WindowServiceLog = new GST_WindowServiceLog();
        }
        /// <summary>
        /// Appends PChildServiceLog to lstPChildServiceLog and starts a new child.
        /// InsertWindowServiceLog later sends the whole list in one request.
        /// </summary>
        public void AddWindowServiceRecord()
        {
            gJMethodClass.gJMethod_AddChildMasterToList(lstPChildServiceLog, PChildServiceLog);
            PChildServiceLog = gJMethodClass.gJMethod_ReturnNewChildMaster();
        }
        /// <summary>
        /// First of the three party-master steps: put the filled DataGST_PartyMaster into the
        /// current child. Call it after setting the data object's values and before
        /// AddPartyMasterRecord.
        /// </summary>
        public void AddGST_PartyMaster()
        {
            gJMethodClass.gJMethod_AddItemtoMasterClass(PChildPartyMaster, DataGST_PartyMaster);
            DataGST_PartyMaster = new GST_PushPartyMaster();
        }
        /// <summary>
        /// Second step: queue the current child and begin a new one. Two rows take two rounds of
        /// AddGST_PartyMaster plus AddPartyMasterRecord, followed by a single
        /// UpdateStagingDataForPartyMaster that sends both.
        /// </summary>
        public void AddPartyMasterRecord()
        {
            gJMethodClass.gJMethod_AddChildMasterToList(lstPChildPartyMaster, PChildPartyMaster);
            PChildPartyMaster = gJMethodClass.gJMethod_ReturnNewChildMaster();
        }
        /// <summary>
        /// Sends every queued party-master child for FormType. Returns the DALC result, or false if
        /// an exception ended the attempt before the DALC call returned. partycode is passed on as
        /// an out argument, so whatever the DALC writes replaces the caller's value; if the call
        /// throws first, the caller keeps the value it passed in.
        /// </summary>
        public bool UpdateStagingDataForPartyMaster(string FormType, out BrasatiaException.BrasatiaException webexception, ref string partycode)
        {
            // Only the DALC call assigns this, so it stays false on every path where the request
            // throws before returning.
            bool blResult = false;
            // Gives the out parameter a value before anything can throw. The compiler needs this
            // because the catch paths never assign it.
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            // A do/while, so the first attempt runs whatever dialogResult holds from an earlier
            // call. Only a SocketException answered with Retry repeats the body.
            do
            {
                try
                {
                    #region H O S T - W C F

                    byte[] retVal;
                    // Serialized on each pass, so a retry sends the list as it stands on that
                    // pass.
                    retVal = objBinarySerializer.gJMethod_Serialize(lstPChildPartyMaster);
                    // This send path calls sbClient.Open nowhere; only the Close below follows the
                    // request.
                    blResult = GST_SchemaSwitchingDALC.UpdateStagingDataForPartyMaster(remoteClient, FormType, out webexception, retVal, out partycode);
                    // On false the queued rows stay, so the next call of this method sends them
                    // again together with any rows added since. For example: 3 rows fail, 2 more
                    // are added, and the next call sends 5.
                    if (blResult)
                    {
                        lstPChildPartyMaster.Clear();
                    }
                    // Close runs after Clear. If Close throws a SocketException and the user
                    // retries, the next pass serializes the now empty list.
                    sbClient.Close(remoteClient);
                    // Leaves the loop on any normal return, including a false result. A false
                    // result from the host never triggers a retry.
                    break;

                    #endregion H O S T - W C F
                }
                catch (SocketException)
                {
                    // The returned answer alone decides whether the loop repeats. Nothing waits
                    // between passes or counts attempts, so retries continue as long as the answer
                    // is Retry.
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        // Any answer other than Retry ends the loop. blResult is then returned as
                        // it stood, which is false unless the send had already returned true
                        // before the exception.
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    // Other exceptions are shown to the user with this object's Name. This handler
                    // clears dialogResult, so the loop ends.
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            // Nothing is rethrown. A caller learns of failure only from this false value and from
            // whatever the DALC call wrote to webexception.
            return blResult;

        }
        #endregion

        #region SaleRegister

        /// <summary>
        /// Sale-register children waiting for UpdateStagingDataForSaleRegister. Only a successful
        /// send empties this list.
        /// </summary>
        List<EntityPChild> lstPChildSaleRegister = new List<EntityPChild>();
        /// <summary>
        /// Current sale-register child. AddGST_SaleRegisterMaster fills it and
        /// AddSaleRegisterRecord moves it into the list.
        /// </summary>
        EntityPChild PChildSaleRegister = new EntityPChild();
        /// <summary>
        /// Public data object the caller fills for one sale row. It is swapped for a new instance
        /// each time it is handed to the child.
        /// </summary>
        public GST_PushDataSale DataGST_SaleRegister = new GST_PushDataSale();
        /// <summary>
        /// Puts the filled sale data object into the current child, then replaces
        /// DataGST_SaleRegister so the next row starts from a new object.
        /// </summary>
        public void AddGST_SaleRegisterMaster()
        {
            gJMethodClass.gJMethod_AddItemtoMasterClass(PChildSaleRegister, DataGST_SaleRegister);
            DataGST_SaleRegister = new GST_PushDataSale();
        }

        /// <summary>
        /// Queues the current sale child and takes a new one from gJMethod_ReturnNewChildMaster.
        /// Call it once per row, after AddGST_SaleRegisterMaster.
        /// </summary>
        public void AddSaleRegisterRecord()
        {
            gJMethodClass.gJMethod_AddChildMasterToList(lstPChildSaleRegister, PChildSaleRegister);
            PChildSaleRegister = gJMethodClass.gJMethod_ReturnNewChildMaster();
        }
        /// <summary>
        /// Same send-and-retry flow as the party-master method, without partycode. Returns the DALC
        /// result, or false when an exception ends the loop first.
        /// </summary>
        public bool UpdateStagingDataForSaleRegister(string FormType, out BrasatiaException.BrasatiaException webexception)
        {
            bool blResult = false;
            // The out parameter gets a fresh object first; the DALC call then overwrites it
            // through its own out argument.
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F

                    byte[] retVal;
                    // Serialized at send time, so the payload holds exactly the rows appended
                    // since the last successful send.
                    retVal = objBinarySerializer.gJMethod_Serialize(lstPChildSaleRegister);
                    // FormType is forwarded unchanged; this layer does no checks on it.
                    blResult = GST_SchemaSwitchingDALC.UpdateStagingDataForSaleRegister(remoteClient, FormType, out webexception, retVal);
                    if (blResult)
                    {
                        // Only success empties the queue; a false result keeps every row for the
                        // next call.
                        lstPChildSaleRegister.Clear();
                    }
                    // Close is inside the try, so a SocketException from Close also goes to the
                    // retry prompt.
                    sbClient.Close(remoteClient);
                    break;

                    #endregion H O S T - W C F
                }
                catch (SocketException)
                {
                    // The network-check answer goes into the shared field that the while condition
                    // reads.
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        // Leaving through this branch returns blResult as it stood when the
                        // exception was thrown.
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    // Non-socket failures, including any from the serializer, are shown and then
                    // end the loop.
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            // A false return means Clear never ran, so every queued sale row is still in the list.
            return blResult;

        }
        #endregion

        #region  GSTR7

        /// <summary>
        /// GSTR7 children waiting to be sent. Only a successful UpdateStagingDataForGSTR7 clears
        /// this list.
        /// </summary>
        List<EntityPChild> lstPChildGSTR7 = new List<EntityPChild>();
        /// <summary>
        /// Current GSTR7 child being filled.
        /// </summary>
        EntityPChild PChildGSTR7 = new EntityPChild();
        /// <summary>
        /// Caller-filled GSTR7 data object, replaced after each AddGST_gstr7Master.
        /// </summary>
        public GST_PushDataGSTR7 DataGST_GSTR7 = new GST_PushDataGSTR7();
        /// <summary>
        /// Puts DataGST_GSTR7 into PChildGSTR7 and starts a fresh data object. Pair each call with
        /// Addgstr7Record to queue the row.
        /// </summary>
        public void AddGST_gstr7Master()
        {
            gJMethodClass.gJMethod_AddItemtoMasterClass(PChildGSTR7, DataGST_GSTR7);
            DataGST_GSTR7 = new GST_PushDataGSTR7();
        }

        /// <summary>
        /// Queues PChildGSTR7 and starts a new child. Data put into a child that is never queued
        /// here is not in the next send, which serializes only the list.
        /// </summary>
        public void Addgstr7Record()
        {
            gJMethodClass.gJMethod_AddChildMasterToList(lstPChildGSTR7, PChildGSTR7);
            PChildGSTR7 = gJMethodClass.gJMethod_ReturnNewChildMaster();
        }
        /// <summary>
        /// Sends the GSTR7 list for FormType with the shared retry flow and returns the DALC flag,
        /// or false if no call completed.
        /// </summary>
        public bool UpdateStagingDataForGSTR7(string FormType, out BrasatiaException.BrasatiaException webexception)
        {
            bool blResult = false;
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F

                    byte[] retVal;
                    // Serialization comes before the request, so an exception from the serializer
                    // reaches the general handler and nothing is sent.
                    retVal = objBinarySerializer.gJMethod_Serialize(lstPChildGSTR7);
                    blResult = GST_SchemaSwitchingDALC.UpdateStagingDataForGSTR7(remoteClient, FormType, out webexception, retVal);
                    if (blResult)
                    {
                        // After a successful send the list is emptied, so a second call sends no
                        // GSTR7 rows until new ones are queued.
                        lstPChildGSTR7.Clear();
                    }
                    sbClient.Close(remoteClient);
                    break;

                    #endregion H O S T - W C F
                }
                catch (SocketException)
                {
                    // A SocketException from either the request or Close lands here; the answer
                    // decides whether the whole body, serialization included, runs again.
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        // The loop ends here with blResult unchanged from the failed pass.
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    // Ends the loop after showing the exception; the list is left as it was unless
                    // Clear had already run.
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            // True only when the host reported success on the last completed request.
            return blResult;

        }
        #endregion

        #region PurchaseRegister

        /// <summary>
        /// Purchase-register children waiting for UpdateStagingDataForPurchaseRegister.
        /// </summary>
        List<EntityPChild> lstPChildPurchaseRegister = new List<EntityPChild>();
        /// <summary>
        /// Current purchase-register child, moved into the list by AddPurchaseRegisterRecord.
        /// </summary>
        EntityPChild PChildPurchaseRegister = new EntityPChild();
        /// <summary>
        /// Public data object for one purchase row, set by the caller before
        /// AddGST_PurchaseRegisterMaster.
        /// </summary>
        public GST_PushDataPurchase DataGST_PurchaseRegister = new GST_PushDataPurchase();
        /// <summary>
        /// Puts the purchase data object into the current child and gives the caller a new one for
        /// the next row.
        /// </summary>
        public void AddGST_PurchaseRegisterMaster()
        {
            gJMethodClass.gJMethod_AddItemtoMasterClass(PChildPurchaseRegister, DataGST_PurchaseRegister);
            DataGST_PurchaseRegister = new GST_PushDataPurchase();
        }

        /// <summary>
        /// Appends the current purchase child to the list and starts a new child. The list then
        /// grows by exactly one per call.
        /// </summary>
        public void AddPurchaseRegisterRecord()
        {
            gJMethodClass.gJMethod_AddChildMasterToList(lstPChildPurchaseRegister, PChildPurchaseRegister);
            PChildPurchaseRegister = gJMethodClass.gJMethod_ReturnNewChildMaster();
        }
        /// <summary>
        /// Sends the queued purchase rows for FormType and returns the DALC flag. Exceptions are
        /// shown rather than thrown to the caller.
        /// </summary>
        public bool UpdateStagingDataForPurchaseRegister(string FormType, out BrasatiaException.BrasatiaException webexception)
        {
            bool blResult = false;
            // Assigned before the loop so every return path has a webexception value.
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F

                    byte[] retVal;
                    // The list is read here and cleared below once the send succeeds.
                    retVal = objBinarySerializer.gJMethod_Serialize(lstPChildPurchaseRegister);
                    // On a retried pass this request runs again with a freshly serialized payload.
                    blResult = GST_SchemaSwitchingDALC.UpdateStagingDataForPurchaseRegister(remoteClient, FormType, out webexception, retVal);
                    if (blResult)
                    {
                        // Once cleared, these rows are no longer held anywhere in this object.
                        lstPChildPurchaseRegister.Clear();
                    }
                    // Runs on both true and false results, before the loop is left.
                    sbClient.Close(remoteClient);
                    break;

                    #endregion H O S T - W C F
                }
                catch (SocketException)
                {
                    // Retry repeats serialization, request and Close from the start of the try
                    // block.
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        // The purchase list is left untouched on this path unless the request had
                        // already succeeded.
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    // dialogResult is set to None so the while condition is false even if an
                    // earlier pass left it at Retry.
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            // False when the host returned false or no request completed.
            return blResult;

        }
        #endregion
        #region AdvanceTaxSale

        /// <summary>
        /// Advance-tax sale children waiting for UpdateStagingDataForAdvanceTaxSale.
        /// </summary>
        List<EntityPChild> lstPChildAdvanceTaxRegister = new List<EntityPChild>();
        /// <summary>
        /// Current advance-tax sale child.
        /// </summary>
        EntityPChild PChildAdvanceTaxRegister = new EntityPChild();
        /// <summary>
        /// Caller-filled advance-tax sale data object; replaced each time AddGST_AdvanceTaxMaster
        /// hands it over.
        /// </summary>
        public GST_PushAdvanceTaxRegister DataGst_AdvanceTaxSale = new GST_PushAdvanceTaxRegister();
        /// <summary>
        /// Puts DataGst_AdvanceTaxSale into the current child and starts a fresh data object.
        /// </summary>
        public void AddGST_AdvanceTaxMaster()
        {
            gJMethodClass.gJMethod_AddItemtoMasterClass(PChildAdvanceTaxRegister, DataGst_AdvanceTaxSale);
            DataGst_AdvanceTaxSale = new GST_PushAdvanceTaxRegister();
        }

        /// <summary>
        /// Queues the current advance-tax sale child and starts a new one; call it once per row.
        /// </summary>
        public void AddAdvanceTaxRecord()
        {
            gJMethodClass.gJMethod_AddChildMasterToList(lstPChildAdvanceTaxRegister, PChildAdvanceTaxRegister);
            PChildAdvanceTaxRegister = gJMethodClass.gJMethod_ReturnNewChildMaster();
        }
        /// <summary>
        /// Sends every queued advance-tax sale row for FormType under the shared retry loop and
        /// returns the DALC result.
        /// </summary>
        public bool UpdateStagingDataForAdvanceTaxSale(string FormType, out BrasatiaException.BrasatiaException webexception)
        {
            bool blResult = false;
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F

                    byte[] retVal;
                    retVal = objBinarySerializer.gJMethod_Serialize(lstPChildAdvanceTaxRegister);
                    // As in the other register sends, no sbClient.Open precedes this request.
                    blResult = GST_SchemaSwitchingDALC.UpdateStagingDataForAdvanceTaxSale(remoteClient, FormType, out webexception, retVal);
                    if (blResult)
                    {
                        // Empties the queue only when the host reports success.
                        lstPChildAdvanceTaxRegister.Clear();
                    }
                    sbClient.Close(remoteClient);
                    break;

                    #endregion H O S T - W C F
                }
                catch (SocketException)
                {
                    // A SocketException leaves blResult at its last value and asks whether to try
                    // again.
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        // Returns with the queue intact unless the request had already succeeded.
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    // Shown with this.Name, then the loop stops.
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            // The DALC flag from the last completed request, or false.
            return blResult;

        }
        #endregion

        #region AdvanceTaxPurchase

        /// <summary>
        /// Advance-tax purchase children waiting to be sent.
        /// </summary>
        List<EntityPChild> lstPChildAdvanceTaxRegisterPurchase = new List<EntityPChild>();
        /// <summary>
        /// Current advance-tax purchase child.
        /// </summary>
        EntityPChild PChildAdvanceTaxRegisterPurchase = new EntityPChild();
        /// <summary>
        /// Public data object the caller fills before AddGST_AdvanceTaxPurchaseMaster.
        /// </summary>
        public GST_PushAdvanceTaxRegisterPurchase DataGst_AdvanceTaxPurchase =new GST_PushAdvanceTaxRegisterPurchase();
        /// <summary>
        /// Puts the advance-tax purchase data object into the current child and replaces it with a
        /// new instance.
        /// </summary>
        public void AddGST_AdvanceTaxPurchaseMaster()
        {
            gJMethodClass.gJMethod_AddItemtoMasterClass(PChildAdvanceTaxRegisterPurchase, DataGst_AdvanceTaxPurchase);
            DataGst_AdvanceTaxPurchase = new GST_PushAdvanceTaxRegisterPurchase();
        }

        /// <summary>
        /// Queues the current advance-tax purchase child and begins a new one.
        /// </summary>
        public void AddAdvanceTaxPurchaseRecord()
        {
            gJMethodClass.gJMethod_AddChildMasterToList(lstPChildAdvanceTaxRegisterPurchase, PChildAdvanceTaxRegisterPurchase);
            PChildAdvanceTaxRegisterPurchase = gJMethodClass.gJMethod_ReturnNewChildMaster();
        }
        /// <summary>
        /// Sends the advance-tax purchase list for FormType and returns the DALC flag; rows stay
        /// queued on false.
        /// </summary>
        public bool UpdateStagingDataForAdvanceTaxPurchase(string FormType, out BrasatiaException.BrasatiaException webexception)
        {
            bool blResult = false;
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F

                    byte[] retVal;
                    // The whole list goes in one payload; nothing here splits it into batches.
                    retVal = objBinarySerializer.gJMethod_Serialize(lstPChildAdvanceTaxRegisterPurchase);
                    blResult = GST_SchemaSwitchingDALC.UpdateStagingDataForAdvanceTaxPurchase(remoteClient, FormType, out webexception, retVal);
                    if (blResult)
                    {
                        // Cleared only on success, so a failed send can be repeated later with the
                        // same rows.
                        lstPChildAdvanceTaxRegisterPurchase.Clear();
                    }
                    sbClient.Close(remoteClient);
                    break;

                    #endregion H O S T - W C F
                }
                catch (SocketException)
                {
                    // The answer returned here controls whether the do/while body runs again.
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        // Ends the loop; the caller gets the current blResult.
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    // Any other exception type ends the loop at once.
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            // True only if the host accepted the last payload.
            return blResult;

        }

        #endregion
        
        #region DebitCreditSale

        /// <summary>
        /// Debit/credit note sale children waiting for UpdateStagingDataForDebitCreditSale.
        /// </summary>
        List<EntityPChild> lstPChildDebitCreditSale = new List<EntityPChild>();
        /// <summary>
        /// Current debit/credit sale child.
        /// </summary>
        EntityPChild PChildDebitCreditSale = new EntityPChild();
        /// <summary>
        /// Caller-filled debit/credit sale data object.
        /// </summary>
        public GST_PushCreditDebitNoteRegister DataGst_DebitCreditSale = new GST_PushCreditDebitNoteRegister();
        /// <summary>
        /// Puts DataGst_DebitCreditSale into the current child and gives the caller a new data
        /// object.
        /// </summary>
        public void AddGST_DebitCreditSaleMaster()
        {
            gJMethodClass.gJMethod_AddItemtoMasterClass(PChildDebitCreditSale, DataGst_DebitCreditSale);
            DataGst_DebitCreditSale = new GST_PushCreditDebitNoteRegister();
        }

        /// <summary>
        /// Appends the current debit/credit sale child to the list and starts a new one.
        /// </summary>
        public void AddDebitCreditSaleRecord()
        {
            gJMethodClass.gJMethod_AddChildMasterToList(lstPChildDebitCreditSale, PChildDebitCreditSale);
            PChildDebitCreditSale = gJMethodClass.gJMethod_ReturnNewChildMaster();
        }
        /// <summary>
        /// Sends all queued debit/credit sale rows for FormType with the shared retry flow and
        /// returns the DALC result.
        /// </summary>
        public bool UpdateStagingDataForDebitCreditSale(string FormType, out BrasatiaException.BrasatiaException webexception)
        {
            bool blResult = false;
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F

                    byte[] retVal;
                    // Serialized fresh on each pass of the loop.
                    retVal = objBinarySerializer.gJMethod_Serialize(lstPChildDebitCreditSale);
                    blResult = GST_SchemaSwitchingDALC.UpdateStagingDataForDebitCreditSale(remoteClient, FormType, out webexception, retVal);
                    if (blResult)
                    {
                        // A false result skips this, keeping the rows for the next send.
                        lstPChildDebitCreditSale.Clear();
                    }
                    sbClient.Close(remoteClient);
                    break;

                    #endregion H O S T - W C F
                }
                catch (SocketException)
                {
                    // Network failure on request or Close; the answer decides on another pass.
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        // The loop ends without Retry; the method returns what blResult holds.
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    // Shows the exception and stops the loop.
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            // The DALC flag, or false when no request completed.
            return blResult;

        }

        #endregion

        #region DebitCreditPurchase

        /// <summary>
        /// Debit/credit note purchase children waiting to be sent.
        /// </summary>
        List<EntityPChild> lstPChildDebitCreditPurchase = new List<EntityPChild>();
        /// <summary>
        /// Current debit/credit purchase child.
        /// </summary>
        EntityPChild PChildDebitCreditPurchase = new EntityPChild();
        /// <summary>
        /// Public data object for one debit/credit purchase row.
        /// </summary>
        public GST_PushCreditDebitNoteRegisterPurchase DataGst_DebitCreditPurchase = new GST_PushCreditDebitNoteRegisterPurchase();
        /// <summary>
        /// Puts DataGst_DebitCreditPurchase into the current child and starts a fresh data object.
        /// </summary>
        public void AddGST_DebitCreditPurchaseMaster()
        {
            gJMethodClass.gJMethod_AddItemtoMasterClass(PChildDebitCreditPurchase, DataGst_DebitCreditPurchase);
            DataGst_DebitCreditPurchase = new GST_PushCreditDebitNoteRegisterPurchase();
        }

        /// <summary>
        /// Queues the current debit/credit purchase child and starts a new one.
        /// </summary>
        public void AddDebitCreditPurchaseRecord()
        {
            gJMethodClass.gJMethod_AddChildMasterToList(lstPChildDebitCreditPurchase, PChildDebitCreditPurchase);
            PChildDebitCreditPurchase = gJMethodClass.gJMethod_ReturnNewChildMaster();
        }
        /// <summary>
        /// Sends every queued debit/credit purchase row for FormType and returns the DALC flag.
        /// </summary>
        public bool UpdateStagingDataForDebitCreditPurchase(string FormType, out BrasatiaException.BrasatiaException webexception)
        {
            bool blResult = false;
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F

                    byte[] retVal;
                    // The payload covers every row queued since the last successful send.
                    retVal = objBinarySerializer.gJMethod_Serialize(lstPChildDebitCreditPurchase);
                    blResult = GST_SchemaSwitchingDALC.UpdateStagingDataForDebitCreditPurchase(remoteClient, FormType, out webexception, retVal);
                    if (blResult)
                    {
                        // Emptied only after the host reports success.
                        lstPChildDebitCreditPurchase.Clear();
                    }
                    sbClient.Close(remoteClient);
                    break;

                    #endregion H O S T - W C F
                }
                catch (SocketException)
                {
                    // A SocketException prompts through the network check; Retry repeats the body.
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        // No retry; the queue stays as it is unless it was already cleared.
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    // Other exceptions are shown and the loop ends.
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            // True only after a successful send.
            return blResult;

        }


        #endregion
       
        #region AdvanceAdjustSale

        /// <summary>
        /// Advance-adjustment sale children waiting for UpdateStagingDataForAdvanceAdjustSale.
        /// </summary>
        List<EntityPChild> lstPChildAdvanceAdjustmentMaster = new List<EntityPChild>();
        /// <summary>
        /// Current advance-adjustment sale child.
        /// </summary>
        EntityPChild PChildAdvanceAdjustmentMaster = new EntityPChild();
        /// <summary>
        /// Caller-filled advance-adjustment sale data object.
        /// </summary>
        public GST_PushAdvanceAdjustmentMaster DataGst_AdvAdjustmentSale = new GST_PushAdvanceAdjustmentMaster();
        /// <summary>
        /// Puts DataGst_AdvAdjustmentSale into the current child and replaces it with a new
        /// instance.
        /// </summary>
        public void AddGST_AdvanceAdjustmentSaleMaster()
        {
            gJMethodClass.gJMethod_AddItemtoMasterClass(PChildAdvanceAdjustmentMaster, DataGst_AdvAdjustmentSale);
            DataGst_AdvAdjustmentSale = new GST_PushAdvanceAdjustmentMaster();
        }

        /// <summary>
        /// Appends the current advance-adjustment sale child to its list and starts a new child.
        /// </summary>
        public void AddAdvanceAdjustmentSaleRecord()
        {
            gJMethodClass.gJMethod_AddChildMasterToList(lstPChildAdvanceAdjustmentMaster, PChildAdvanceAdjustmentMaster);
            PChildAdvanceAdjustmentMaster = gJMethodClass.gJMethod_ReturnNewChildMaster();
        }
        /// <summary>
        /// Sends the advance-adjustment sale list for FormType and returns the DALC flag; on false
        /// the rows remain queued.
        /// </summary>
        public bool UpdateStagingDataForAdvanceAdjustSale(string FormType, out BrasatiaException.BrasatiaException webexception)
        {
            bool blResult = false;
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F

                    byte[] retVal;
                    // Serialized on every pass, so rows added between calls are included in the
                    // next send.
                    retVal = objBinarySerializer.gJMethod_Serialize(lstPChildAdvanceAdjustmentMaster);
                    blResult = GST_SchemaSwitchingDALC.UpdateStagingDataForAdvanceAdjustSale(remoteClient, FormType, out webexception, retVal);
                    if (blResult)
                    {
                        // Success alone empties the list.
                        lstPChildAdvanceAdjustmentMaster.Clear();
                    }
                    sbClient.Close(remoteClient);
                    break;

                    #endregion H O S T - W C F
                }
                catch (SocketException)
                {
                    // Retry runs the send again; other answers end the loop.
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        // The loop exits here with blResult unchanged.
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    // Shown with this.Name, then the loop stops.
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            // The last DALC result, or false.
            return blResult;

        }


        #endregion

        #region AdvanceAdjustPurchase

        /// <summary>
        /// Advance-adjustment purchase children waiting to be sent.
        /// </summary>
        List<EntityPChild> lstPChildAdvanceAdjustmentPurchaseMaster = new List<EntityPChild>();
        /// <summary>
        /// Current advance-adjustment purchase child.
        /// </summary>
        EntityPChild PChildAdvanceAdjustmentPurchaseMaster = new EntityPChild();
        /// <summary>
        /// Public data object for one advance-adjustment purchase row.
        /// </summary>
        public GST_PushAdvanceAdjustmentPurchaseMaster DataGst_AdvAdjustmentPurchase = new GST_PushAdvanceAdjustmentPurchaseMaster();
        /// <summary>
        /// Puts DataGst_AdvAdjustmentPurchase into the current child and gives the caller a new
        /// data object.
        /// </summary>
        public void AddGST_AdvanceAdjustmentPurchaseMaster()
        {
            gJMethodClass.gJMethod_AddItemtoMasterClass(PChildAdvanceAdjustmentPurchaseMaster, DataGst_AdvAdjustmentPurchase);
            DataGst_AdvAdjustmentPurchase = new GST_PushAdvanceAdjustmentPurchaseMaster();
        }

        /// <summary>
        /// Queues the current advance-adjustment purchase child and starts a new one.
        /// </summary>
        public void AddAdvanceAdjustmentPurchaseRecord()
        {
            gJMethodClass.gJMethod_AddChildMasterToList(lstPChildAdvanceAdjustmentPurchaseMaster, PChildAdvanceAdjustmentPurchaseMaster);
            PChildAdvanceAdjustmentPurchaseMaster = gJMethodClass.gJMethod_ReturnNewChildMaster();
        }
        /// <summary>
        /// Sends all queued advance-adjustment purchase rows for FormType and returns the DALC
        /// flag.
        /// </summary>
        public bool UpdateStagingDataForAdvanceAdjustPurchase(string FormType, out BrasatiaException.BrasatiaException webexception)
        {
            bool blResult = false;
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F

                    byte[] retVal;
                    // The entire list is one payload.
                    retVal = objBinarySerializer.gJMethod_Serialize(lstPChildAdvanceAdjustmentPurchaseMaster);
                    blResult = GST_SchemaSwitchingDALC.UpdateStagingDataForAdvanceAdjustPurchase(remoteClient, FormType, out webexception, retVal);
                    if (blResult)
                    {
                        // Cleared only on success, leaving failed rows for a later call.
                        lstPChildAdvanceAdjustmentPurchaseMaster.Clear();
                    }
                    sbClient.Close(remoteClient);
                    break;

                    #endregion H O S T - W C F
                }
                catch (SocketException)
                {
                    // A network failure asks whether to repeat the whole body.
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        // Ends the loop with the current blResult.
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    // Any non-socket exception is shown and stops the loop.
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            // True only if the host accepted the payload.
            return blResult;

        }

        #endregion

        #region HSNSummarySale

        /// <summary>
        /// HSN summary sale children waiting for UpdateStagingDataForHSNSummarySale.
        /// </summary>
        List<EntityPChild> lstPChildHSNSummaryMaster = new List<EntityPChild>();
        /// <summary>
        /// Current HSN summary sale child.
        /// </summary>
        EntityPChild PChildHSNSummaryMaster = new EntityPChild();
        /// <summary>
        /// Caller-filled HSN summary sale data object.
        /// </summary>
        public GST_PushHSNSummaryMaster DataGst_HsnSummarySale = new GST_PushHSNSummaryMaster();
        /// <summary>
        /// Puts DataGst_HsnSummarySale into the current child and starts a fresh data object.
        /// </summary>
        public void AddGST_HSNSummarySaleMaster()
        {
            gJMethodClass.gJMethod_AddItemtoMasterClass(PChildHSNSummaryMaster, DataGst_HsnSummarySale);
            DataGst_HsnSummarySale = new GST_PushHSNSummaryMaster();
        }

        /// <summary>
        /// Appends the current HSN summary sale child to the list and starts a new one.
        /// </summary>
        public void AddHSNSummarySaleRecord()
        {
            gJMethodClass.gJMethod_AddChildMasterToList(lstPChildHSNSummaryMaster, PChildHSNSummaryMaster);
            PChildHSNSummaryMaster = gJMethodClass.gJMethod_ReturnNewChildMaster();
        }
        /// <summary>
        /// Sends the HSN summary sale list for FormType with the shared retry flow and returns the
        /// DALC result.
        /// </summary>
        public bool UpdateStagingDataForHSNSummarySale(string FormType, out BrasatiaException.BrasatiaException webexception)
        {
            bool blResult = false;
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F

                    byte[] retVal;
                    // Serialized anew on each pass.
                    retVal = objBinarySerializer.gJMethod_Serialize(lstPChildHSNSummaryMaster);
                    blResult = GST_SchemaSwitchingDALC.UpdateStagingDataForHSNSummarySale(remoteClient, FormType, out webexception, retVal);
                    if (blResult)
                    {
                        // Emptied only when the host returns true.
                        lstPChildHSNSummaryMaster.Clear();
                    }
                    sbClient.Close(remoteClient);
                    break;

                    #endregion H O S T - W C F
                }
                catch (SocketException)
                {
                    // Retry repeats serialization and send; anything else ends the loop.
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        // Returns blResult as it stood when the exception occurred.
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    // Shows the exception; the loop condition is now false.
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            // The DALC flag, or false if no request completed.
            return blResult;

        }

        #endregion
       
        #region HSNSummaryPurchase

        /// <summary>
        /// HSN summary purchase children waiting to be sent.
        /// </summary>
        List<EntityPChild> lstPChildHSNSummaryPurchaseMaster = new List<EntityPChild>();
        /// <summary>
        /// Current HSN summary purchase child.
        /// </summary>
        EntityPChild PChildHSNSummaryPurchaseMaster = new EntityPChild();
        /// <summary>
        /// Public data object for one HSN summary purchase row.
        /// </summary>
        public GST_PushHSNSummaryPurchaseMaster DataGst_HSNSummaryPurchase = new GST_PushHSNSummaryPurchaseMaster();
        /// <summary>
        /// Puts DataGst_HSNSummaryPurchase into the current child and replaces it with a new
        /// instance.
        /// </summary>
        public void AddGST_HSNSummaryPurchaseMaster()
        {
            gJMethodClass.gJMethod_AddItemtoMasterClass(PChildHSNSummaryPurchaseMaster, DataGst_HSNSummaryPurchase);
            DataGst_HSNSummaryPurchase = new GST_PushHSNSummaryPurchaseMaster();
        }

        /// <summary>
        /// Queues the current HSN summary purchase child and starts a new one.
        /// </summary>
        public void AddHSNSummaryPurchaseRecord()
        {
            gJMethodClass.gJMethod_AddChildMasterToList(lstPChildHSNSummaryPurchaseMaster, PChildHSNSummaryPurchaseMaster);
            PChildHSNSummaryPurchaseMaster = gJMethodClass.gJMethod_ReturnNewChildMaster();
        }
        /// <summary>
        /// Sends every queued HSN summary purchase row for FormType and returns the DALC flag.
        /// </summary>
        public bool UpdateStagingDataForHSNSummaryPurchase(string FormType, out BrasatiaException.BrasatiaException webexception)
        {
            bool blResult = false;
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F

                    byte[] retVal;
                    // One payload carries the whole list.
                    retVal = objBinarySerializer.gJMethod_Serialize(lstPChildHSNSummaryPurchaseMaster);
                    blResult = GST_SchemaSwitchingDALC.UpdateStagingDataForHSNSummaryPurchase(remoteClient, FormType, out webexception, retVal);
                    if (blResult)
                    {
                        // Only success clears the list.
                        lstPChildHSNSummaryPurchaseMaster.Clear();
                    }
                    sbClient.Close(remoteClient);
                    break;

                    #endregion H O S T - W C F
                }
                catch (SocketException)
                {
                    // Network-check answer drives whether another pass runs.
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        // The loop stops; queued rows remain unless already cleared.
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    // Non-socket exceptions are shown and end the loop.
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            // True only after the host accepted the payload.
            return blResult;

        }




        #endregion
       
        #region InvoiceIssued

        /// <summary>
        /// Invoice-issued children waiting for UpdateStagingDataForInvoiceIssued.
        /// </summary>
        List<EntityPChild> lstPChildInvoiceDetailMaster = new List<EntityPChild>();
        /// <summary>
        /// Current invoice-issued child.
        /// </summary>
        EntityPChild PChildInvoiceDetailMaster = new EntityPChild();
        /// <summary>
        /// Caller-filled invoice-issued data object.
        /// </summary>
        public GST_PushInvoiceDetailMaster DataGst_InvoiceIssued = new GST_PushInvoiceDetailMaster();
        /// <summary>
        /// Puts DataGst_InvoiceIssued into the current child and gives the caller a fresh data
        /// object.
        /// </summary>
        public void AddGST_InvoiceIssuedMaster()
        {
            gJMethodClass.gJMethod_AddItemtoMasterClass(PChildInvoiceDetailMaster, DataGst_InvoiceIssued);
            DataGst_InvoiceIssued = new GST_PushInvoiceDetailMaster();
        }

        /// <summary>
        /// Appends the current invoice-issued child to the list and starts a new one.
        /// </summary>
        public void AddInvoiceIssuedRecord()
        {
            gJMethodClass.gJMethod_AddChildMasterToList(lstPChildInvoiceDetailMaster, PChildInvoiceDetailMaster);
            PChildInvoiceDetailMaster = gJMethodClass.gJMethod_ReturnNewChildMaster();
        }
        /// <summary>
        /// Sends all queued invoice-issued rows for FormType under the shared retry loop and
        /// returns the DALC flag.
        /// </summary>
        public bool UpdateStagingDataForInvoiceIssued(string FormType, out BrasatiaException.BrasatiaException webexception)
        {
            bool blResult = false;
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F

                    byte[] retVal;
                    // Serialized on every pass.
                    retVal = objBinarySerializer.gJMethod_Serialize(lstPChildInvoiceDetailMaster);
                    blResult = GST_SchemaSwitchingDALC.UpdateStagingDataForInvoiceIssued(remoteClient, FormType, out webexception, retVal);
                    if (blResult)
                    {
                        // Cleared only when the host returns true.
                        lstPChildInvoiceDetailMaster.Clear();
                    }
                    sbClient.Close(remoteClient);
                    break;

                    #endregion H O S T - W C F
                }
                catch (SocketException)
                {
                    // Retry runs the body again; other answers end the loop.
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        // Returns the current blResult without another attempt.
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    // Shows the exception and stops the loop.
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            // The DALC result, or false when no request completed.
            return blResult;

        }
        #endregion
        #region Function to Read From Config File

        /// <summary>
        /// Opens remoteClient against ClientDBName, reads the config text through the DALC and
        /// closes the connection. Returns the string.Empty set below when no read completed,
        /// otherwise whatever the DALC returned.
        /// </summary>
        public string BLL_ReadConfigFile(out BrasatiaException.BrasatiaException webexception)
        {
            string configFileData = string.Empty;
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();
            do
            {
                try
                {
                    #region H O S T - W C F            
                    // The read goes ahead whatever Open returns.
                    bool blResult = sbClient.Open(remoteClient, ClientDBName);
                    // Assigns both the returned text and the out webexception.
                    configFileData = GST_SchemaSwitchingDALC.BLLC_ReadConfigFile(remoteClient, out webexception);
                    sbClient.Close(remoteClient);
                    break;
                    #endregion H O S T - W C F

                }
                catch (SocketException sockettexp)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            return configFileData;
        }

        /// <summary>
        /// Sends only FormType and partycode, no serialized rows, and returns the DALC flag. No
        /// queue is read or cleared, so it can be called with nothing staged.
        /// </summary>
        public bool UpdateOtherTableStagingData(string FormType, out BrasatiaException.BrasatiaException webexception, string partycode)
        {
            bool blResult = false;
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F
                    
                    // No sbClient.Open precedes this request; Close follows it as in the other
                    // methods.
                    blResult = GST_SchemaSwitchingDALC.UpdateOtherTableStagingData(remoteClient, FormType, out webexception, partycode);
                    sbClient.Close(remoteClient);
                    break;

                    #endregion H O S T - W C F
                }
                catch (SocketException)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            return blResult;

        }
        #endregion Function to Read From Config File

        #region ErrorList Methods

        /// <summary>
        /// Returns the staging success data for one form, year, month, GSTIN and unit code as a
        /// DataSet. The empty DataSet created here is returned unless the DALC call completed.
        /// </summary>
        public DataSet GetStagingSuccessData(string FormType, int Fyear, int MonthId, string gstin,string unitcode, out  BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F            

                    bool blResult = sbClient.Open(remoteClient, ClientDBName);
                    // The DALC takes month before year, so MonthId and Fyear are passed in the
                    // opposite order to this method's parameters. A call with (FormType, Fyear,
                    // MonthId, …) reaches the DALC as (FormType, MonthId, Fyear, …).
                    ds = GST_StagingErrorLogDALC.GetStagingSuccessData(remoteClient, FormType, MonthId, Fyear, gstin, unitcode, out webexception);
                    sbClient.Close(remoteClient);
                    break;
                    #endregion H O S T - W C F

                }
                catch (SocketException)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            return ds;
        }
        /// <summary>
        /// Detail-level counterpart of GetStagingSuccessData with the same filters and the same
        /// empty-DataSet result on failure.
        /// </summary>
        public DataSet GetStagingSuccessDetailsData(string FormType, int Fyear, int MonthId, string gstin, string unitcode, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F            

                    bool blResult = sbClient.Open(remoteClient, ClientDBName);
                    // Month before year again, matching the DALC's parameter order.
                    ds = GST_StagingErrorLogDALC.GetStagingSuccessDetailsData(remoteClient, FormType, MonthId, Fyear, gstin, unitcode, out webexception);
                    sbClient.Close(remoteClient);
                    break;
                    #endregion H O S T - W C F

                }
                catch (SocketException)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            return ds;
        }
        /// <summary>
        /// Returns the staging error data for the given form, year, month, GSTIN and unit code; an
        /// empty DataSet when no call completed.
        /// </summary>
        public DataSet GetStagingErrorData(string FormType, int Fyear,int MonthId, string gstin,string unitcode, out  BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F            

                    bool blResult = sbClient.Open(remoteClient, ClientDBName);
                    // MonthId and Fyear are swapped here to match the DALC order; passing them in
                    // this method's order would send the year as the month.
                    ds = GST_StagingErrorLogDALC.GetStagingErrorData(remoteClient, FormType, MonthId, Fyear, gstin,unitcode, out webexception);
                    sbClient.Close(remoteClient);
                    break;
                    #endregion H O S T - W C F

                }
                catch (SocketException)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            return ds;
        }
        /// <summary>
        /// Error details narrowed by ErrorMessage as well as the usual filters. This is the only
        /// error-list query here that calls no sbClient.Open before its request.
        /// </summary>
        public DataSet GetStagingErrorDetailsData(string FormType,string ErrorMessage, int Fyear, int MonthId, string gstin, string unitcode, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F            

                    // ErrorMessage is forwarded right after FormType, then month before year.
                    ds = GST_StagingErrorLogDALC.GetStagingErrorDetailsData(remoteClient, FormType,ErrorMessage, MonthId, Fyear, gstin, unitcode, out webexception);
                    sbClient.Close(remoteClient);
                    break;
                    #endregion H O S T - W C F

                }
                catch (SocketException)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Returns staging rows still pending, for the given form, year, month, GSTIN and unit
        /// code; an empty DataSet on failure.
        /// </summary>
        public DataSet GetStagingPendingErrorData(string FormType, int Fyear, int MonthId, string gstin, string unitcode, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F            

                    bool blResult = sbClient.Open(remoteClient, ClientDBName);
                    // Month precedes year in the DALC call.
                    ds = GST_StagingErrorLogDALC.GetStagingPendingErrorData(remoteClient, FormType, MonthId, Fyear, gstin, unitcode, out webexception);
                    sbClient.Close(remoteClient);
                    break;
                    #endregion H O S T - W C F

                }
                catch (SocketException)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            return ds;
        }
        /// <summary>
        /// Detail rows for the pending-error view, using the same filters and failure result as
        /// GetStagingPendingErrorData.
        /// </summary>
        public DataSet GetStagingPendingErrorDetailsData(string FormType, int Fyear, int MonthId, string gstin, string unitcode, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F            

                    bool blResult = sbClient.Open(remoteClient, ClientDBName);
                    // The same month-before-year order as the other queries.
                    ds = GST_StagingErrorLogDALC.GetStagingPendingErrorDetailsData(remoteClient, FormType, MonthId, Fyear, gstin, unitcode, out webexception);
                    sbClient.Close(remoteClient);
                    break;
                    #endregion H O S T - W C F

                }
                catch (SocketException)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            return ds;
        }
        /// <summary>
        /// Asks the DALC to delete staging rows selected by gstin, FormType, Fyear, Month,
        /// IsCompleted, IsSuccess and unit, passing objtransaction through. webexception is ref,
        /// but it is overwritten below before use, so any value the caller passes in is replaced.
        /// unit is optional and forwarded as the last argument.
        /// </summary>
        public bool DeleteStagingData(string gstin, string FormType, int Fyear,int Month,int IsCompleted,int IsSuccess,GSTEntity.LogTransaction objtransaction, ref BrasatiaException.BrasatiaException webexception, string unit="")
        {
            bool blResult = false;
            // Replaces the caller's object; the DALC call then receives this one by ref and may
            // change it.
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();
            do
            {
                try
                {

                    #region H O S T - W C F             

                    bool blResultC = sbClient.Open(remoteClient, ClientDBName);
                    // Same order as this method's own parameters, with remoteClient added first.
                    blResult = GST_StagingErrorLogDALC.DeleteStagingData(remoteClient, gstin, FormType, Fyear, Month, IsCompleted, IsSuccess, objtransaction, ref webexception,unit);
                    sbClient.Close(remoteClient);
                    break;

                    #endregion H O S T - W C F

                }
                catch (SocketException)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }

            } while (dialogResult == DialogResult.Retry);
            // The DALC flag, or false if no call completed.
            return blResult;
        }
        #endregion ErrorList Methods

        #region WindowServiceSettings Methods


        #region Function to Save  Into Config File

        /// <summary>
        /// Opens remoteClient, asks the host to check and copy the config file, closes, and returns
        /// the DALC flag; false when an exception ends the loop.
        /// </summary>
        public bool BLL_CheckAndCopyConfigFile(out BrasatiaException.BrasatiaException webexception)
        {
            bool blResult = false;
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();
            do
            {
                try
                {
                    #region H O S T - W C F            
                    bool blResultC = sbClient.Open(remoteClient, ClientDBName);
                    // The out webexception here replaces the one assigned above.
                    blResult = GST_SchemaSwitchingDALC.BLLC_CheckAndCopyConfigFile(remoteClient, out webexception);
                    sbClient.Close(remoteClient);
                    break;
                    #endregion H O S T - W C F

                }
                catch (SocketException sockettexp)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);

            return blResult;
        }
        #endregion Function to Save  Into Config File

        #region Function to Save  Into Config File

        /// <summary>
        /// Sends the xml string to the host to be saved and returns its flag. There is no
        /// webexception output, so a caller sees failure only as false, after any exception has
        /// been shown.
        /// </summary>
        public bool BLL_SaveConfigFile(string xml)
        {
            bool blResult = false;
            do
            {
                try
                {
                    #region H O S T - W C F            
                    bool blResultC = sbClient.Open(remoteClient, ClientDBName);
                    // xml is forwarded as given, with no parsing in this layer.
                    blResult = GST_SchemaSwitchingDALC.BLLC_SaveConfigFile(remoteClient, xml);
                    sbClient.Close(remoteClient);
                    break;
                    #endregion H O S T - W C F

                }
                catch (SocketException sockettexp)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            return blResult;
        }
        #endregion Function to Save  Into Config File

        #region Function to Check Status Of Service
        /// <summary>
        /// Returns the integer status from the DALC unchanged, or -1 when no call completed.
        /// </summary>
        public int BLL_CheckServiceStatus()
        {
            // The value returned when the loop ends through an exception.
            int result = -1;
            do
            {
                try
                {
                    #region H O S T - W C F            
                    bool blResult = sbClient.Open(remoteClient, ClientDBName);
                    result = GST_SchemaSwitchingDALC.BLLC_CheckServiceStatus(remoteClient);
                    sbClient.Close(remoteClient);
                    break;
                    #endregion H O S T - W C F

                }
                catch (SocketException sockettexp)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            return result;


        }
        #endregion Function to Check Status Of windows  Service

        #region Function to Start and Stop  window Service
        /// <summary>
        /// Forwards status to the host and returns its integer reply unchanged, or -1 when no reply
        /// arrived.
        /// </summary>
        public int BLL_StartStopService(int status)
        {
            int result = -1;
            do
            {
                try
                {
                    #region H O S T - W C F            
                    
                    bool blResult = sbClient.Open(remoteClient, ClientDBName);
                    // status is passed through without checking its range.
                    result = GST_SchemaSwitchingDALC.BLLC_StartStopService(remoteClient,status);
                    sbClient.Close(remoteClient);
                    break;
                    #endregion H O S T - W C F

                }
                catch (SocketException sockettexp)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            return result;


        }
        #endregion Function to Start and Stop window Service

        #region WindowServiceLog

        /// <summary>
        /// Window-service log children queued by AddWindowServiceRecord and sent by
        /// InsertWindowServiceLog.
        /// </summary>
        List<EntityPChild> lstPChildServiceLog = new List<EntityPChild>();
        /// <summary>
        /// Current window-service log child, filled by AddGST_WindowServiceMaster.
        /// </summary>
        EntityPChild PChildServiceLog = new EntityPChild();
        /// <summary>
        /// Public data object the caller fills for one window-service log row.
        /// </summary>
        public GST_WindowServiceLog DataGst_WindowServiceLog = new GST_WindowServiceLog();
        /// <summary>
        /// Sends the queued window-service log rows and returns the DALC flag. It clears the list
        /// only on success and, like the register sends, opens no connection before the request.
        /// </summary>
        public bool InsertWindowServiceLog(out BrasatiaException.BrasatiaException webexception)
        {
            bool blResult = false;
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F

                    byte[] retVal;
                    // Serialized at send time, so every row appended since the last successful
                    // send goes.
                    retVal = objBinarySerializer.gJMethod_Serialize(lstPChildServiceLog);
                    // Takes no FormType, unlike the register sends.
                    blResult = GST_SchemaSwitchingDALC.InsertWindowServiceLog(remoteClient,out webexception, retVal);
                    if (blResult)
                    {
                        lstPChildServiceLog.Clear();
                    }
                    sbClient.Close(remoteClient);
                    break;

                    #endregion H O S T - W C F
                }
                catch (SocketException)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            return blResult;

        }
      


        /// <summary>
        /// Deletes staging data for one id within FormType, Fyear and Month, with objtransaction
        /// passed through. Returns the DALC flag, or false if no call completed.
        /// </summary>
        public bool BLL_DeleteDatafromStagingonID(string FormType,  int Fyear, int Month, string id, GSTEntity.LogTransaction objtransaction, out BrasatiaException.BrasatiaException webexception)
        {
            bool blResult = false;
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();
            do
            {
                try
                {
                    #region H O S T - W C F            
                    // The DALC takes id right after FormType, so the argument order differs from
                    // this method's parameter order.
                    blResult = GST_SchemaSwitchingDALC.BLLC_DeleteDatafromStagingonID(remoteClient, FormType, id, Fyear, Month, objtransaction,out webexception);
                    sbClient.Close(remoteClient);
                    break;
                    #endregion H O S T - W C F

                }
                catch (SocketException sockettexp)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            return blResult;

        }

        #endregion

        #endregion WindowServiceSettings Methods

        #region Function to Bind GSTIN list

        /// <summary>
        /// Opens remoteClient, fetches the GSTIN list as a DataSet and closes. The empty DataSet
        /// created here is returned if no call completed.
        /// </summary>
        public DataSet BLL_BindGSTINlist(out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();
            do
            {
                try
                {
                    #region H O S T - W C F            
                    bool blResult = sbClient.Open(remoteClient, ClientDBName);
                    ds = GST_SchemaSwitchingDALC.BLLC_BindGSTINlist(remoteClient, out webexception);
                    sbClient.Close(remoteClient);
                    break;
                    #endregion H O S T - W C F                   
                }

                catch (SocketException sockettexp)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);

            return ds;
        }
        #endregion Function to Bind GSTIN list

      
        #region Staging Editing Details

        /// <summary>
        /// Staging-log children queued by AddStagingTablesRecord and sent by
        /// InsertStagingEditingDetails.
        /// </summary>
        List<EntityPChild> lstPChildStagingHistorySummaryMaster = new List<EntityPChild>();
        /// <summary>
        /// Current staging-log child, filled by AddGST_StagingLogsMaster.
        /// </summary>
        EntityPChild PChildStagingHistorySummaryMaster = new EntityPChild();
        /// <summary>
        /// Public data object the caller fills for one staging-log row before
        /// AddGST_StagingLogsMaster.
        /// </summary>
        public GST_StagingLog DataGST_StagingLog = new GST_StagingLog();

        /// <summary>
        /// Sends the queued staging-log rows and returns the DALC flag, clearing the list only on
        /// success. Serialization happens before sbClient.Open, so a serializer exception occurs
        /// before any connection is opened.
        /// </summary>
        public bool InsertStagingEditingDetails(out BrasatiaException.BrasatiaException webexception)
        {
            bool blResult = false;
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();
            do
            {
                try
                {
                    #region H O S T - W C F
                    byte[] retVal;
                    retVal = objBinarySerializer.gJMethod_Serialize(lstPChildStagingHistorySummaryMaster);
                    // Open is called on every pass, so a retried attempt opens the connection
                    // again.
                    bool blResultC = sbClient.Open(remoteClient, ClientDBName);
                    blResult = GST_SchemaSwitchingDALC.InsertStagingEditingDetails(remoteClient, out webexception, retVal);
                    if (blResult)
                    {
                        lstPChildStagingHistorySummaryMaster.Clear();
                    }
                    sbClient.Close(remoteClient);
                    break;
                    #endregion H O S T - W C F

                }
                catch (SocketException sockettexp)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            return blResult;
        }
        /// <summary>
        /// Fetches the staging modification log between FromDate and ToDate for ModuleName. The
        /// dates are strings, and this layer does no parsing or checks on them. Returns an empty
        /// DataSet when no call completed.
        /// </summary>
        public DataSet LoadEditingLogData(string FromDate, string ToDate, out BrasatiaException.BrasatiaException webexception, string ModuleName)
        {
            DataSet ds = new DataSet();
            webexception = gJMethodClass.gJMethod_ReturnNewExceptionMasterClass();

            do
            {
                try
                {
                    #region H O S T - W C F
                    bool blResult = sbClient.Open(remoteClient, ClientDBName);
                    // ModuleName comes last, after the out argument, matching the DALC's parameter
                    // order.
                    ds = GST_SchemaSwitchingDALC.GetStagingModificationLogData(remoteClient, FromDate, ToDate, out webexception, ModuleName);
                    sbClient.Close(remoteClient);
                    break;

                    #endregion H O S T - W C F
                }
                catch (SocketException)
                {
                    dialogResult = gJMethodClass.gJMethod_NetworkCheckPerFunction();

                    if (dialogResult == DialogResult.Retry)
                    {
                        // try again
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {
                        gJMethodClass.gJMethod_ShowSystemMessage();
                        // back to system
                    }
                }
                catch (Exception exp)
                {
                    DialogResult dlgExpResult = gJMethodClass.gJMethod_ShowStackExecptiontoUser(exp, this.Name);
                    dialogResult = DialogResult.None;
                }
            } while (dialogResult == DialogResult.Retry);
            return ds;
        }

        #endregion Staging Editing Details
    }
}
