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
    /// (GetRemotClassObject.9.cs, called by name while GSTDALC does not build it).
    /// </summary>
    public partial class GST_StagingErrorList_BLL
    {
        /// <summary>The caption of this business object's error messages: its class name.</summary>
        string Name { get { return GetType().Name; } }

        GJMethods gJMethodClass { get { return new GJMethods(this); } }

        /// <summary>Record building and the dialogs of the retry loops, for one business object.</summary>
        sealed class GJMethods
        {
            readonly bll_UtilFunction owner;
            public GJMethods(bll_UtilFunction owner) { this.owner = owner; }

            public void gJMethod_AddItemtoMasterClass(EntityPChild record, object entity) { record.SetValues(entity); }
            public void gJMethod_AddChildMasterToList(List<EntityPChild> records, EntityPChild record) { records.Add(record); }
            public EntityPChild gJMethod_ReturnNewChildMaster() { return new EntityPChild(); }
            public BrasatiaException.BrasatiaException gJMethod_ReturnNewExceptionMasterClass() { return new BrasatiaException.BrasatiaException(); }
            /// <summary>The server could not be reached: Retry tries again, any other answer leaves.</summary>
            public DialogResult gJMethod_NetworkCheckPerFunction() { return owner.ShowMessageSrvConn(); }
            public void gJMethod_ShowSystemMessage() { owner.ExitApplication(); }
            public DialogResult gJMethod_ShowStackExecptiontoUser(Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
        }

        static class objBinarySerializer
        {
            public static byte[] gJMethod_Serialize(List<EntityPChild> records) { return GenFunc.CompressToBuffer(records); }
        }

        static class sbClient
        {
            public static bool Open(GetRemotClassObject remoteClient, string dbName) { return remoteClient.SelectItaxClient(dbName); }
            public static void Close(GetRemotClassObject remoteClient) { remoteClient.CloseClient(); }
        }

        static class GST_SchemaSwitchingDALC
        {
            public static bool UpdateStagingDataForSaleRegister(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                object[] args = new object[] { FormType, new BrasatiaException.BrasatiaException(), bData };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_Update_StagingDataforSaleRegister", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool UpdateStagingDataForGSTR7(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                object[] args = new object[] { FormType, new BrasatiaException.BrasatiaException(), bData };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_Update_StagingDataforGSTR7", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool UpdateStagingDataForPurchaseRegister(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                object[] args = new object[] { FormType, new BrasatiaException.BrasatiaException(), bData };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_Update_StagingDataforPurchaseRegister", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool UpdateStagingDataForAdvanceTaxSale(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                object[] args = new object[] { FormType, new BrasatiaException.BrasatiaException(), bData };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_Update_StagingDataforAdvanceTaxSale", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool UpdateStagingDataForAdvanceTaxPurchase(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                object[] args = new object[] { FormType, new BrasatiaException.BrasatiaException(), bData };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_Update_StagingDataforAdvanceTaxPurchase", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool UpdateStagingDataForDebitCreditSale(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                object[] args = new object[] { FormType, new BrasatiaException.BrasatiaException(), bData };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_Update_StagingDataforDebitCreditSale", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool UpdateStagingDataForDebitCreditPurchase(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                object[] args = new object[] { FormType, new BrasatiaException.BrasatiaException(), bData };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_Update_StagingDataforDebitCreditPurchase", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool UpdateStagingDataForAdvanceAdjustSale(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                object[] args = new object[] { FormType, new BrasatiaException.BrasatiaException(), bData };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_Update_StagingDataforAdvanceAdjustmentSale", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool UpdateStagingDataForAdvanceAdjustPurchase(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                object[] args = new object[] { FormType, new BrasatiaException.BrasatiaException(), bData };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_Update_StagingDataforAdvanceAdjustmentPurchase", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool UpdateStagingDataForHSNSummarySale(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                object[] args = new object[] { FormType, new BrasatiaException.BrasatiaException(), bData };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_Update_StagingDataforHSNSumarySale", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool UpdateStagingDataForHSNSummaryPurchase(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                object[] args = new object[] { FormType, new BrasatiaException.BrasatiaException(), bData };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_Update_StagingDataforHSNSumaryPurchase", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool UpdateStagingDataForInvoiceIssued(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                object[] args = new object[] { FormType, new BrasatiaException.BrasatiaException(), bData };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_Update_StagingDataforInvoiceIssued", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool UpdateStagingDataForPartyMaster(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, byte[] bData, out string partycode)
            {
                object[] args = new object[] { FormType, new BrasatiaException.BrasatiaException(), bData, null };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_Update_StagingDataforpartymaster", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                partycode = (string)args[3];
                return result;
            }
            public static bool UpdateOtherTableStagingData(GetRemotClassObject remoteClient, string FormType, out BrasatiaException.BrasatiaException webexception, string partycode)
            {
                object[] args = new object[] { FormType, new BrasatiaException.BrasatiaException(), partycode };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_Update_OtherTablesStagingData", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static string BLLC_ReadConfigFile(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { new BrasatiaException.BrasatiaException() };
                string result = RemoteByName.Call<string>(remoteClient, "DALC_ReadConfigFile", args);
                webexception = (BrasatiaException.BrasatiaException)args[0];
                return result;
            }
            public static bool BLLC_CheckAndCopyConfigFile(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { new BrasatiaException.BrasatiaException() };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_CheckAndCopyConfigFile", args);
                webexception = (BrasatiaException.BrasatiaException)args[0];
                return result;
            }
            public static bool InsertWindowServiceLog(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                object[] args = new object[] { new BrasatiaException.BrasatiaException(), bData };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_WindowServiceLog", args);
                webexception = (BrasatiaException.BrasatiaException)args[0];
                return result;
            }
            public static bool InsertStagingEditingDetails(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception, byte[] bData)
            {
                object[] args = new object[] { new BrasatiaException.BrasatiaException(), bData };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_StagingEditingLogs", args);
                webexception = (BrasatiaException.BrasatiaException)args[0];
                return result;
            }
            public static bool BLLC_DeleteDatafromStagingonID(GetRemotClassObject remoteClient, string FormType, string id, int Fyear, int Month, LogTransaction objtransaction, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { FormType, id, Fyear, Month, objtransaction, new BrasatiaException.BrasatiaException() };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_Delete_DataFromStagingonID", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
            public static DataSet GetStagingModificationLogData(GetRemotClassObject remoteClient, string FromDate, string ToDate, out BrasatiaException.BrasatiaException webexception, string ModuleName)
            {
                object[] args = new object[] { FromDate, ToDate, new BrasatiaException.BrasatiaException(), ModuleName };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "StagingEdit_DALC_LoadLogData", args);
                webexception = (BrasatiaException.BrasatiaException)args[2];
                return result;
            }
            public static bool BLLC_SaveConfigFile(GetRemotClassObject remoteClient, string xml)
            {
                return RemoteByName.Call<bool>(remoteClient, "DALC_SaveConfigFile", new object[] { xml });
            }
            public static int BLLC_CheckServiceStatus(GetRemotClassObject remoteClient)
            {
                return RemoteByName.Call<int>(remoteClient, "DALC_CheckWindowService", new object[0]);
            }
            public static int BLLC_StartStopService(GetRemotClassObject remoteClient, int status)
            {
                return RemoteByName.Call<int>(remoteClient, "DALC_StartStopService", new object[] { status });
            }
            /// <summary>The server object holds no member that lists the GSTINs; the call is refused.</summary>
            public static DataSet BLLC_BindGSTINlist(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                throw new NotSupportedException("The server object has no member that lists the GSTINs.");
            }
        }

        static class GST_StagingErrorLogDALC
        {
            public static DataSet GetStagingErrorData(GetRemotClassObject remoteClient, string FormType, int MonthId, int Fyear, string gstin, string unitcode, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { FormType, MonthId, Fyear, gstin, unitcode, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetStagingErrorData", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
            public static DataSet GetStagingPendingErrorData(GetRemotClassObject remoteClient, string FormType, int MonthId, int Fyear, string gstin, string unitcode, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { FormType, MonthId, Fyear, gstin, unitcode, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetStagingPendingErrorData", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
            public static DataSet GetStagingPendingErrorDetailsData(GetRemotClassObject remoteClient, string FormType, int MonthId, int Fyear, string gstin, string unitcode, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { FormType, MonthId, Fyear, gstin, unitcode, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetStagingPendingErrorDetailsData", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
            public static DataSet GetStagingSuccessData(GetRemotClassObject remoteClient, string FormType, int MonthId, int Fyear, string gstin, string unitcode, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { FormType, MonthId, Fyear, gstin, unitcode, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetStagingSuccessData", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
            public static DataSet GetStagingSuccessDetailsData(GetRemotClassObject remoteClient, string FormType, int MonthId, int Fyear, string gstin, string unitcode, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { FormType, MonthId, Fyear, gstin, unitcode, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetStagingSuccessDetailsData", args);
                webexception = (BrasatiaException.BrasatiaException)args[5];
                return result;
            }
            public static DataSet GetStagingErrorDetailsData(GetRemotClassObject remoteClient, string FormType, string ErrorMessage, int MonthId, int Fyear, string gstin, string unitcode, out BrasatiaException.BrasatiaException webexception)
            {
                object[] args = new object[] { FormType, ErrorMessage, MonthId, Fyear, gstin, unitcode, new BrasatiaException.BrasatiaException() };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetStagingErrorDetailsData", args);
                webexception = (BrasatiaException.BrasatiaException)args[6];
                return result;
            }
            public static bool DeleteStagingData(GetRemotClassObject remoteClient, string gstin, string FormType, int Fyear, int Month, int IsCompleted, int IsSuccess, LogTransaction objtransaction, ref BrasatiaException.BrasatiaException webexception, string unit)
            {
                object[] args = new object[] { gstin, FormType, Fyear, Month, IsCompleted, IsSuccess, objtransaction, webexception, unit };
                bool result = RemoteByName.Call<bool>(remoteClient, "DALC_Delete_StagingData", args);
                webexception = (BrasatiaException.BrasatiaException)args[7];
                return result;
            }
        }
    }
}
