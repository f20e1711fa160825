/*
 * Connects GST_StagingErrorList_BLL to the remote server object and to its own dialog helpers
 * through small nested classes. GJMethods builds upload records (a new EntityPChild, filled by
 * SetValues, then added to a list) and forwards dialog and exit requests to the bll_UtilFunction
 * it was given. objBinarySerializer turns such a list into a compressed byte buffer, and sbClient
 * opens and closes the server's client connection by database name. GST_SchemaSwitchingDALC and
 * GST_StagingErrorLogDALC relay each staging update, query, log and service call to one member of
 * GetRemotClassObject. Most of them create a fresh BrasatiaException, let the server fill it
 * through ref, and hand it back as an out parameter beside the server's result.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>
    /// The record builders, dialogs and server receivers of GST_StagingErrorList_BLL, joined to the
    /// business layer's helpers and to the staging members of the server object
    /// (GetRemotClassObject.StagingAndGstr4.cs).
    /// </summary>
    public partial class GST_StagingErrorList_BLL
    {
        /// <summary>The caption of this business object's error messages: its class name.</summary>
        string Name { get { return GetType().Name; } }

        /// <summary>
        /// Each access builds a new GJMethods bound to this object, so nothing is cached between
        /// calls. Passing this as the owner requires the class to be usable as a bll_UtilFunction.
        /// </summary>
        GJMethods gJMethodClass { get { return new GJMethods(this); } }

        /// <summary>Record building and the dialogs of the retry loops, for one business object.</summary>
        sealed class GJMethods
        {
            /// <summary>
            /// The business object whose message boxes and exit routine the dialog methods here
            /// call; it is set once in the constructor and never replaced.
            /// </summary>
            readonly bll_UtilFunction owner;
            public GJMethods(bll_UtilFunction owner) { this.owner = owner; }

            /// <summary>
            /// Fills the given record from the entity through the record's own SetValues; the
            /// record is changed in place and nothing is returned.
            /// </summary>
            public void gJMethod_AddItemtoMasterClass(EntityPChild record, object entity) { record.SetValues(entity); }
            /// <summary>
            /// Appends the record as it is; a record added twice appears twice, since
            /// List&lt;T&gt;.Add keeps duplicates.
            /// </summary>
            public void gJMethod_AddChildMasterToList(List<EntityPChild> records, EntityPChild record) { records.Add(record); }
            /// <summary>
            /// Returns a fresh, empty record on each call, so records built one after another share
            /// no state.
            /// </summary>
            public EntityPChild gJMethod_ReturnNewChildMaster() { return new EntityPChild(); }
            /// <summary>
            /// A new exception object of the kind the server receivers below fill through ref.
            /// </summary>
            public BrasatiaException.BrasatiaException gJMethod_ReturnNewExceptionMasterClass() { return new BrasatiaException.BrasatiaException(); }
            /// <summary>The server could not be reached: Retry tries again, any other answer leaves.</summary>
            public DialogResult gJMethod_NetworkCheckPerFunction() { return owner.ShowMessageSrvConn(); }
            /// <summary>
            /// Adds nothing of its own to the owner's ExitApplication call; it shows no message
            /// itself.
            /// </summary>
            public void gJMethod_ShowSystemMessage() { owner.ExitApplication(); }
            /// <summary>
            /// Shows the exception under the given caption through the owner's ShowMessageError and
            /// returns its DialogResult, so the caller can branch on the user's answer.
            /// </summary>
            public DialogResult gJMethod_ShowStackExecptiontoUser(Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
        }

        /// <summary>
        /// Packs a record list into one byte buffer through GenFunc.CompressToBuffer; a byte[] is
        /// the type the bData parameters of the update receivers below take.
        /// </summary>
        static class objBinarySerializer
        {
            public static byte[] gJMethod_Serialize(List<EntityPChild> records) { return GenFunc.CompressToBuffer(records); }
        }

        /// <summary>
        /// Opens the server's client connection for a database name and closes it again. Open hands
        /// back SelectItaxClient's bool unchanged, so a failed open shows only as false or as a
        /// thrown exception.
        /// </summary>
        static class sbClient
        {
            public static bool Open(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectItaxClient(dbName); }
            public static void Close(GetRemotClassObject remoteClient) { remoteClient.CloseClient(); }
        }

        /// <summary>
        /// Each receiver forwards its arguments unchanged to one server member and adds no checks,
        /// so an empty or null FormType, bData or id reaches the server as it is.
        /// </summary>
        static class GST_SchemaSwitchingDALC
        {
            public static bool UpdateStagingDataForSaleRegister(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                // A fresh exception object is made for every call, so an error left from an
                // earlier call cannot show up in this one. Whatever the server leaves in it
                // through ref is handed back as webexception. The same steps repeat in the
                // receivers that follow.
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_Update_StagingDataforSaleRegister(FormType, ref e, bData);
                webexception = e;
                return result;
            }
            public static bool UpdateStagingDataForGSTR7(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_Update_StagingDataforGSTR7(FormType, ref e, bData);
                webexception = e;
                return result;
            }
            public static bool UpdateStagingDataForPurchaseRegister(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_Update_StagingDataforPurchaseRegister(FormType, ref e, bData);
                webexception = e;
                return result;
            }
            public static bool UpdateStagingDataForAdvanceTaxSale(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_Update_StagingDataforAdvanceTaxSale(FormType, ref e, bData);
                webexception = e;
                return result;
            }
            public static bool UpdateStagingDataForAdvanceTaxPurchase(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_Update_StagingDataforAdvanceTaxPurchase(FormType, ref e, bData);
                webexception = e;
                return result;
            }
            public static bool UpdateStagingDataForDebitCreditSale(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_Update_StagingDataforDebitCreditSale(FormType, ref e, bData);
                webexception = e;
                return result;
            }
            public static bool UpdateStagingDataForDebitCreditPurchase(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_Update_StagingDataforDebitCreditPurchase(FormType, ref e, bData);
                webexception = e;
                return result;
            }
            public static bool UpdateStagingDataForAdvanceAdjustSale(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_Update_StagingDataforAdvanceAdjustmentSale(FormType, ref e, bData);
                webexception = e;
                return result;
            }
            public static bool UpdateStagingDataForAdvanceAdjustPurchase(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_Update_StagingDataforAdvanceAdjustmentPurchase(FormType, ref e, bData);
                webexception = e;
                return result;
            }
            public static bool UpdateStagingDataForHSNSummarySale(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_Update_StagingDataforHSNSumarySale(FormType, ref e, bData);
                webexception = e;
                return result;
            }
            public static bool UpdateStagingDataForHSNSummaryPurchase(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_Update_StagingDataforHSNSumaryPurchase(FormType, ref e, bData);
                webexception = e;
                return result;
            }
            public static bool UpdateStagingDataForInvoiceIssued(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_Update_StagingDataforInvoiceIssued(FormType, ref e, bData);
                webexception = e;
                return result;
            }
            public static bool UpdateStagingDataForPartyMaster(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData, out string partycode)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // The server sets partycode through its own out parameter and the value is passed
                // straight on. UpdateOtherTableStagingData takes a partycode string, so a value
                // returned here can be handed to it.
                bool result = remoteClient.DALC_Update_StagingDataforpartymaster(FormType, ref e, bData, out partycode);
                webexception = e;
                return result;
            }
            public static bool UpdateOtherTableStagingData(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, string partycode)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Sends only FormType and the party code, with no record buffer; an empty or null
                // partycode reaches the server unchanged.
                bool result = remoteClient.DALC_Update_OtherTablesStagingData(FormType, ref e, partycode);
                webexception = e;
                return result;
            }
            public static string BLLC_ReadConfigFile(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Returns the server's string as it is; this receiver does not test it for null or
                // empty.
                string result = remoteClient.DALC_ReadConfigFile(ref e);
                webexception = e;
                return result;
            }
            public static bool BLLC_CheckAndCopyConfigFile(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_CheckAndCopyConfigFile(ref e);
                webexception = e;
                return result;
            }
            public static bool InsertWindowServiceLog(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_WindowServiceLog(ref e, bData);
                webexception = e;
                return result;
            }
            public static bool InsertStagingEditingDetails(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_StagingEditingLogs(ref e, bData);
                webexception = e;
                return result;
            }
            public static bool BLLC_DeleteDatafromStagingonID(GetRemotClassObject remoteClient, string FormType, string id, int Fyear, int Month, LogTransaction objtransaction, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // The transaction object is forwarded with the row id, year and month; this
                // receiver neither starts nor ends it.
                bool result = remoteClient.DALC_Delete_DataFromStagingonID(FormType, id, Fyear, Month, objtransaction, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetStagingModificationLogData(GetRemotClassObject remoteClient, string FromDate, string ToDate, out BrasatiaException.BrasatiaException webexception, string ModuleName)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // The dates travel as strings and are not parsed here, so their format is whatever
                // the server member accepts.
                DataSet result = remoteClient.StagingEdit_DALC_LoadLogData(FromDate, ToDate, ref e, ModuleName);
                webexception = e;
                return result;
            }
            public static bool BLLC_SaveConfigFile(GetRemotClassObject remoteClient, string xml)
            {
                // This call, the status check and the start-stop call carry no exception object,
                // so a failure can show only as the returned value or as a thrown exception.
                return remoteClient.DALC_SaveConfigFile(xml);
            }
            public static int BLLC_CheckServiceStatus(GetRemotClassObject remoteClient)
            {
                // The int status is returned exactly as the server gives it; no meaning is mapped
                // here.
                return remoteClient.DALC_CheckWindowService();
            }
            public static int BLLC_StartStopService(GetRemotClassObject remoteClient, int status)
            {
                // Hands the requested status number to the server and returns its int reply
                // untouched.
                return remoteClient.DALC_StartStopService(status);
            }
            /// <summary>The server object holds no member that lists the GSTINs; the call is refused.</summary>
            public static DataSet BLLC_BindGSTINlist(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                // Throwing before webexception is assigned is allowed in C#, because a thrown
                // exception ends the method without a normal return.
                throw new NotSupportedException("The server object has no member that lists the GSTINs.");
            }
        }

        /// <summary>
        /// Reads error, pending and success staging data for one form type, month, financial year,
        /// GSTIN and unit, each through a fresh exception object. The filters pass through
        /// unchanged, and the DataSet is returned without checks.
        /// </summary>
        static class GST_StagingErrorLogDALC
        {
            public static DataSet GetStagingErrorData(GetRemotClassObject remoteClient, string FormType, int MonthId, int Fyear, string gstin, string unitcode, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.DALC_GetStagingErrorData(FormType, MonthId, Fyear, gstin, unitcode, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetStagingPendingErrorData(GetRemotClassObject remoteClient, string FormType, int MonthId, int Fyear, string gstin, string unitcode, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.DALC_GetStagingPendingErrorData(FormType, MonthId, Fyear, gstin, unitcode, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetStagingPendingErrorDetailsData(GetRemotClassObject remoteClient, string FormType, int MonthId, int Fyear, string gstin, string unitcode, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.DALC_GetStagingPendingErrorDetailsData(FormType, MonthId, Fyear, gstin, unitcode, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetStagingSuccessData(GetRemotClassObject remoteClient, string FormType, int MonthId, int Fyear, string gstin, string unitcode, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.DALC_GetStagingSuccessData(FormType, MonthId, Fyear, gstin, unitcode, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetStagingSuccessDetailsData(GetRemotClassObject remoteClient, string FormType, int MonthId, int Fyear, string gstin, string unitcode, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.DALC_GetStagingSuccessDetailsData(FormType, MonthId, Fyear, gstin, unitcode, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetStagingErrorDetailsData(GetRemotClassObject remoteClient, string FormType, string ErrorMessage, int MonthId, int Fyear, string gstin, string unitcode, out BrasatiaException.BrasatiaException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Takes an ErrorMessage besides the filters the other queries use and passes it on
                // unchanged, ahead of the month and year.
                DataSet result = remoteClient.DALC_GetStagingErrorDetailsData(FormType, ErrorMessage, MonthId, Fyear, gstin, unitcode, ref e);
                webexception = e;
                return result;
            }
            public static bool DeleteStagingData(GetRemotClassObject remoteClient, string gstin, string FormType, int Fyear, int Month, int IsCompleted, int IsSuccess, LogTransaction objtransaction, ref BrasatiaException.BrasatiaException webexception, string unit)
            {
                // Unlike the other receivers, this one passes the caller's own exception object
                // straight through by ref. No fresh object is made here, so the server receives,
                // and may replace, the caller's object. IsCompleted and IsSuccess are ints
                // forwarded as given.
                return remoteClient.DALC_Delete_StagingData(gstin, FormType, Fyear, Month, IsCompleted, IsSuccess, objtransaction, ref webexception, unit);
            }
        }
    }
}
