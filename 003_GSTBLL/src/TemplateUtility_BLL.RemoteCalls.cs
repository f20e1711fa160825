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
        public static DataSet GetBackup_Temp_Option_Data(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetBackupTempData", args);
            e = (WebtelException.WebtelException)args[0];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_GlobalData(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetGlobalData", args);
            e = (WebtelException.WebtelException)args[0];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_ComputationStructureData(this GetRemotClassObject remoteClient, DealerType DType, int GSTVer, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { DType, GSTVer, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetComputationStructure", args);
            e = (WebtelException.WebtelException)args[2];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_ComputationStructure(this GetRemotClassObject remoteClient, DealerType DType, ReturnType SummaryType, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { DType, SummaryType, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetComputationStructureSummary", args);
            e = (WebtelException.WebtelException)args[2];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_DashBoardComputationStructureData(this GetRemotClassObject remoteClient, ReturnType RType, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { RType, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetDashBoardComputationStructure", args);
            e = (WebtelException.WebtelException)args[1];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_ReturnType(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetReturnType", args);
            e = (WebtelException.WebtelException)args[0];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_RegTypeData(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetRegTypeData", args);
            e = (WebtelException.WebtelException)args[0];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_BankMasterData(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetBankMasterData", args);
            e = (WebtelException.WebtelException)args[0];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_AllHSNList(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetHSNlist", args);
            e = (WebtelException.WebtelException)args[0];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_Doctype(this GetRemotClassObject remoteClient, string CategoryId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { CategoryId, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetDocType", args);
            e = (WebtelException.WebtelException)args[1];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_HSNListWithRate(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetHSNListWithRate", args);
            e = (WebtelException.WebtelException)args[0];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_SACListWithRate(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetSACListWithRate", args);
            e = (WebtelException.WebtelException)args[0];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_GetGSTR127CancelDates(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetGSTRNDates", args);
            e = (WebtelException.WebtelException)args[0];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_UQCMasterData(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetUQCMasterData", args);
            e = (WebtelException.WebtelException)args[0];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_EWAY_UOMMaster(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetEwayUQCList", args);
            e = (WebtelException.WebtelException)args[0];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_FormType(this GetRemotClassObject remoteClient, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { objFormType, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetAuditRportTable", args);
            e = (WebtelException.WebtelException)args[1];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_DisableCells(this GetRemotClassObject remoteClient, FormType objFormType, int Tableid, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { objFormType, Tableid, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetDisableCells", args);
            e = (WebtelException.WebtelException)args[2];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_JsonTemplate(this GetRemotClassObject remoteClient, FormType objFormType, int FinancialYear, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { objFormType, FinancialYear, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetJsonTemplate", args);
            e = (WebtelException.WebtelException)args[2];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_VideoHelp(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetVideoHelp", args);
            e = (WebtelException.WebtelException)args[0];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetExceptionHSN(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetExceptionHSN", args);
            e = (WebtelException.WebtelException)args[0];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetData_VideoList(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetVideoList", args);
            e = (WebtelException.WebtelException)args[0];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetDynamicReportData(this GetRemotClassObject remoteClient, int queryType, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            object[] args = new object[] { queryType, e };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "TemplateUtility_DALC_GetDynamicReportData", args);
            e = (WebtelException.WebtelException)args[1];
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
    }
}
