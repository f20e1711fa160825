/*
 * Maps the server object's TemplateUtility_DALC_ members, and Get_VideoHelp, to the names and the
 * ref BrasatiaException carrier that TemplateUtility_BLL uses. Every wrapper runs the same steps
 * in the same order. It creates a fresh WebtelException carrier and passes it by ref to the server
 * member, along with the caller's arguments unchanged. It then converts the carrier through
 * ExceptionCarrier.AsBrasatia into the caller's ref parameter and returns the server's DataSet as
 * is. The wrappers keep no state of their own, so they can be called in any order.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server object's members under the names and carrier types TemplateUtility_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        /// <summary>
        /// The carrier the caller passes in is never read, only overwritten after the call. If the
        /// server member throws, the exception propagates and the caller's carrier keeps its old
        /// value, because the assignment is never reached.
        /// </summary>
        public static DataSet GetBackup_Temp_Option_Data(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            // A freshly constructed carrier for each call, so this call never reuses one that an
            // earlier call has filled.
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            // The server member named for this wrapper is TemplateUtility_DALC_GetBackupTempData;
            // names on the two sides do not always match.
            DataSet result = remoteClient.TemplateUtility_DALC_GetBackupTempData(ref e);
            // Converted only after the server member returns, so the caller receives the status as
            // the server left it in e.
            webexception = ExceptionCarrier.AsBrasatia(e);
            // The DataSet is returned untouched; a null from the server reaches the caller as
            // null.
            return result;
        }
        public static DataSet GetData_GlobalData(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetGlobalData(ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// DType and GSTVer are forwarded unchanged and unchecked, so any version number goes
        /// straight to the server member.
        /// </summary>
        public static DataSet GetData_ComputationStructureData(this GetRemotClassObject remoteClient, DealerType DType, int GSTVer, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetComputationStructure(DType, GSTVer, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// This is a different server member from the one GetData_ComputationStructureData calls.
        /// It goes to TemplateUtility_DALC_GetComputationStructureSummary, with a ReturnType as its
        /// second argument instead of a version number.
        /// </summary>
        public static DataSet GetData_ComputationStructure(this GetRemotClassObject remoteClient, DealerType DType, ReturnType SummaryType, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetComputationStructureSummary(DType, SummaryType, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Only RType is forwarded; no dealer type is passed, unlike the two computation-structure
        /// wrappers above.
        /// </summary>
        public static DataSet GetData_DashBoardComputationStructureData(this GetRemotClassObject remoteClient, ReturnType RType, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetDashBoardComputationStructure(RType, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_ReturnType(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetReturnType(ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_RegTypeData(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetRegTypeData(ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_BankMasterData(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetBankMasterData(ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Maps to the server's TemplateUtility_DALC_GetHSNlist, whose name differs from this
        /// wrapper's.
        /// </summary>
        public static DataSet GetData_AllHSNList(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetHSNlist(ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// CategoryId is sent exactly as given, including null or empty; no trimming or parsing
        /// happens here.
        /// </summary>
        public static DataSet GetData_Doctype(this GetRemotClassObject remoteClient, string CategoryId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetDocType(CategoryId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_HSNListWithRate(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetHSNListWithRate(ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_SACListWithRate(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetSACListWithRate(ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Maps to the server's TemplateUtility_DALC_GetGSTRNDates, so a search for the server side
        /// must follow this name rather than the wrapper's.
        /// </summary>
        public static DataSet GetData_GetGSTR127CancelDates(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetGSTRNDates(ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_UQCMasterData(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetUQCMasterData(ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Maps to the server's TemplateUtility_DALC_GetEwayUQCList, not a member named after this
        /// wrapper.
        /// </summary>
        public static DataSet GetData_EWAY_UOMMaster(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetEwayUQCList(ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Goes to the server's TemplateUtility_DALC_GetAuditRportTable member, with objFormType as
        /// its only argument besides the carrier.
        /// </summary>
        public static DataSet GetData_FormType(this GetRemotClassObject remoteClient, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetAuditRportTable(objFormType, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// objFormType and Tableid are forwarded in this order, with no check on the table id.
        /// </summary>
        public static DataSet GetData_DisableCells(this GetRemotClassObject remoteClient, FormType objFormType, int Tableid, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetDisableCells(objFormType, Tableid, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// FinancialYear is passed straight through as an int, with no conversion or check here.
        /// </summary>
        public static DataSet GetData_JsonTemplate(this GetRemotClassObject remoteClient, FormType objFormType, int FinancialYear, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetJsonTemplate(objFormType, FinancialYear, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Calls Get_VideoHelp, the one server member here outside the TemplateUtility_DALC_
        /// family; the carrier handling is the same as in the other wrappers.
        /// </summary>
        public static DataSet GetData_VideoHelp(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.Get_VideoHelp(ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// The method name breaks the GetData_ pattern of its neighbours, but the steps and carrier
        /// handling are the same.
        /// </summary>
        public static DataSet GetExceptionHSN(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetExceptionHSN(ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_VideoList(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetVideoList(ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// queryType is forwarded without validation, so any int value reaches the server member.
        /// </summary>
        public static DataSet GetDynamicReportData(this GetRemotClassObject remoteClient, int queryType, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.TemplateUtility_DALC_GetDynamicReportData(queryType, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
    }
}
