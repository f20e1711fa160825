using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>
    /// Members of the server object that stand in pieces of GetRemotClassObject which GSTDALC does
    /// not build yet (file named beside each), under their own names and parameters, called by name
    /// (RemoteByName). Once a piece is built, its instance member takes precedence over these.
    /// A server object without the member answers with MissingMethodException.
    /// </summary>
    internal static class PendingFacadeMembers
    {
        // GetRemotClassObject.10.cs
        public static DataSet gst_jobwork_to_mfgmaster_DALC_GetDatagst_jobwork_to_mfgmaster(this GetRemotClassObject remoteClient, System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, System.Int32 MonthId, System.Int32 Newold, int ITC04FillingPrd, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, Newold, ITC04FillingPrd, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "gst_jobwork_to_mfgmaster_DALC_GetDatagst_jobwork_to_mfgmaster", args);
            webexception = (BrasatiaException.BrasatiaException)args[6];
            return result;
        }
        // GetRemotClassObject.10.cs
        public static Boolean gst_jobwork_to_mfgmaster_DALC_DeleteJobWorkToMfg(this GetRemotClassObject remoteClient, System.Int64 AssesseeId, System.Int64 PremiseId, System.Int32 Fyear, System.Int32 MonthId, System.Collections.ArrayList LstInvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, LstInvoiceId, webexception };
            Boolean result = RemoteByName.Call<Boolean>(remoteClient, "gst_jobwork_to_mfgmaster_DALC_DeleteJobWorkToMfg", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        // GetRemotClassObject.10.cs
        public static Boolean Print_GSTReport_DALC_UpdateGSTR6Data(this GetRemotClassObject remoteClient, System.Int64 AssesseeId, System.Int64 Premiseid, System.Int32 Fyear, System.Int32 StartMonthId, string TxnID, string ProcName, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, Premiseid, Fyear, StartMonthId, TxnID, ProcName, webexception };
            Boolean result = RemoteByName.Call<Boolean>(remoteClient, "Print_GSTReport_DALC_UpdateGSTR6Data", args);
            webexception = (BrasatiaException.BrasatiaException)args[6];
            return result;
        }
        // GetRemotClassObject.10.cs
        public static DataSet Print_GSTReport_DALC_GSTR6JsonGenerateNew(this GetRemotClassObject remoteClient, System.Int32 Fyear, System.Int32 StartMonth, string ProcName, System.Int64 GSTAsseessId, System.Int64 GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, StartMonth, ProcName, GSTAsseessId, GSTPremiseId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Print_GSTReport_DALC_GSTR6JsonGenerateNew", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        // GetRemotClassObject.10.cs
        public static DataSet Print_GSTR6Report_DALC_GetDataPrint_ByUSPName(this GetRemotClassObject remoteClient, System.Int32 Fyear, System.Int32 Month, string ProcName, string StateCode, System.Int64 AssesseeId, System.Int64 PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, Month, ProcName, StateCode, AssesseeId, PremiseId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Print_GSTR6Report_DALC_GetDataPrint_ByUSPName", args);
            webexception = (BrasatiaException.BrasatiaException)args[6];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static bool GST_ManageReturnProfile_DALC_Insert(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "GST_ManageReturnProfile_DALC_Insert", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet GST_ManageReturnProfile_DALC_GetData(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_ManageReturnProfile_DALC_GetData", args);
            webexception = (BrasatiaException.BrasatiaException)args[3];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet Print_GSTReport_DALC_ANX1_GetJsonData(this GetRemotClassObject remoteClient, int Fyear, int StartMonth, int EndMonth, string ProcName, string StateCode, long GSTAsseessId, long GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, StartMonth, EndMonth, ProcName, StateCode, GSTAsseessId, GSTPremiseId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Print_GSTReport_DALC_ANX1_GetJsonData", args);
            webexception = (BrasatiaException.BrasatiaException)args[7];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet Print_GSTReport_DALC_ANX1_GetSummaryData(this GetRemotClassObject remoteClient, int Fyear, int StartMonth, int EndMonth, long GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, StartMonth, EndMonth, GSTPremiseId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Print_GSTReport_DALC_ANX1_GetSummaryData", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet Print_GSTReport_DALC_ANX2_GetJsonData(this GetRemotClassObject remoteClient, int Fyear, int StartMonth, int EndMonth, string ProcName, long GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, StartMonth, EndMonth, ProcName, GSTPremiseId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Print_GSTReport_DALC_ANX2_GetJsonData", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static bool GST_TdsTcs2x_DALC_Insert(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "GST_TdsTcs2x_DALC_Insert", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet GST_TdsTcs2x_DALC_GetCurrentMonthData(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_TdsTcs2x_DALC_GetCurrentMonthData", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static bool SaveUserPermission(this GetRemotClassObject remoteClient, int id, int wgst, int eway, int staging, int userID, ref BrasatiaException.BrasatiaException webex)
        {
            object[] args = new object[] { id, wgst, eway, staging, userID, webex };
            bool result = RemoteByName.Call<bool>(remoteClient, "SaveUserPermission", args);
            webex = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet LoadUserPermission_DALC(this GetRemotClassObject remoteClient, long global_UserId, ref BrasatiaException.BrasatiaException webex)
        {
            object[] args = new object[] { global_UserId, webex };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "LoadUserPermission_DALC", args);
            webex = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet PurchaseIMPG_DALC_GetPurchaseImpgByID(this GetRemotClassObject remoteClient, long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Id, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG_DALC_GetPurchaseImpgByID", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet PurchaseIMPG_DALC_GetPurchageIMPG(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG_DALC_GetPurchageIMPG", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet PurchaseIMPG_DALC_GetPurchageIMPGSEZ(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG_DALC_GetPurchageIMPGSEZ", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet PurchaseIMPG_DALC_GetPurchageIMPGList(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG_DALC_GetPurchageIMPGList", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet PurchaseIMPG_DALC_GetSatteledPurchaseIMPG(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG_DALC_GetSatteledPurchaseIMPG", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet PurchaseIMPG_DALC_GetSatteledPurchaseIMPGSEZ(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG_DALC_GetSatteledPurchaseIMPGSEZ", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet PurchaseIMPG_DALC_Get2PurchageDataComp(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG_DALC_Get2PurchageDataComp", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet PurchaseIMPG_DALC_Get2PurchageDataCompSEZ(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG_DALC_Get2PurchageDataCompSEZ", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static bool PurchaseIMPG_DALC_InsertPurchageIMPGData(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "PurchaseIMPG_DALC_InsertPurchageIMPGData", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualyIMPG(this GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Assesseeid, PremiseId, Fyear, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualyIMPG", args);
            webexception = (BrasatiaException.BrasatiaException)args[3];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet PurchaseIMPG_DALC_GetPurchageIMPGAnnually(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG_DALC_GetPurchageIMPGAnnually", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet PurchaseIMPG_DALC_Get2PurchageDataCompAnnually(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG_DALC_Get2PurchageDataCompAnnually", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static bool PurchaseIMPG_DALC_UpdatePurchaseRegister(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "PurchaseIMPG_DALC_UpdatePurchaseRegister", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet PurchaseIMPG_DALC_GetBenum2Purchase(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG_DALC_GetBenum2Purchase", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet PurchaseIMPG_DALC_GetBenum2PurchaseSEZ(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG_DALC_GetBenum2PurchaseSEZ", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet PurchaseIMPG_DALC_DumpGetbenum2Purchase(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG_DALC_DumpGetbenum2Purchase", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.12.cs
        public static DataSet PurchaseIMPG_DALC_DumpGetbenum2PurchaseSEZ(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG_DALC_DumpGetbenum2PurchaseSEZ", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.2.cs
        public static DataSet GST_SaleRegister_Rep_DALC_GetInvoicelist(this GetRemotClassObject remoteClient, long AsseseeId, long Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AsseseeId, Premiseid, Fyear, Monthid, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_SaleRegister_Rep_DALC_GetInvoicelist", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet Print_GSTReport_DALC_GetDataPrint_GSTReport_GetDataSet_ByUSPNameQutertly(this GetRemotClassObject remoteClient, int Fyear, int Month, int args_month1, string ProcName, string StateCode, Int64 AssesseeId, Int64 PremiseID, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, Month, args_month1, ProcName, StateCode, AssesseeId, PremiseID, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Print_GSTReport_DALC_GetDataPrint_GSTReport_GetDataSet_ByUSPNameQutertly", args);
            webexception = (BrasatiaException.BrasatiaException)args[7];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet Print_GSTReport_DALC_GetDataPrint_GSTReport_GetDataSet_ByUSPName(this GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, Int64 AssesseeId, Int64 PremiseID, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, Month, ProcName, StateCode, AssesseeId, PremiseID, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Print_GSTReport_DALC_GetDataPrint_GSTReport_GetDataSet_ByUSPName", args);
            webexception = (BrasatiaException.BrasatiaException)args[6];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet Print_GSTReport_DALC_GSTR1JsonGenerate(this GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Print_GSTReport_DALC_GSTR1JsonGenerate", args);
            webexception = (BrasatiaException.BrasatiaException)args[6];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet Print_GSTReport_DALC_GSTR1JsonGenerateQtrly(this GetRemotClassObject remoteClient, int Fyear, int Start_Month, int End_Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, Start_Month, End_Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Print_GSTReport_DALC_GSTR1JsonGenerateQtrly", args);
            webexception = (BrasatiaException.BrasatiaException)args[7];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet Print_GSTReport_DALC_GSTR1FileJson(this GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, Month, ProcName, StateCode, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Print_GSTReport_DALC_GSTR1FileJson", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static bool Print_GSTReport_DALC_UpdateIsFiled(this GetRemotClassObject remoteClient, string TxnID, int IsFiled, int IsError, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { TxnID, IsFiled, IsError, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "Print_GSTReport_DALC_UpdateIsFiled", args);
            webexception = (BrasatiaException.BrasatiaException)args[3];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static bool Print_GSTReport_DALC_UpdateGSTR2IsFiled(this GetRemotClassObject remoteClient, string TxnID, int IsFiled, int IsError, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { TxnID, IsFiled, IsError, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "Print_GSTReport_DALC_UpdateGSTR2IsFiled", args);
            webexception = (BrasatiaException.BrasatiaException)args[3];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static bool Print_GSTReport_DALC_UpdateGSTR4IsFiled(this GetRemotClassObject remoteClient, string TxnID, int IsFiled, int IsError, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { TxnID, IsFiled, IsError, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "Print_GSTReport_DALC_UpdateGSTR4IsFiled", args);
            webexception = (BrasatiaException.BrasatiaException)args[3];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet Print_GSTReport_DALC_GSTR1ReconcileData(this GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Print_GSTReport_DALC_GSTR1ReconcileData", args);
            webexception = (BrasatiaException.BrasatiaException)args[6];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static bool Print_GSTReport_DALC_UpdateGSTR1Data(this GetRemotClassObject remoteClient, Int64 AssesseeId, Int64 Premiseid, int Fyear, int StartMonthId, int EndMonth, string TxnID, string ProcName, string PremiseState, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, Premiseid, Fyear, StartMonthId, EndMonth, TxnID, ProcName, PremiseState, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "Print_GSTReport_DALC_UpdateGSTR1Data", args);
            webexception = (BrasatiaException.BrasatiaException)args[8];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet Print_GSTReport_DALC_GSTR1JsonGenerateNew(this GetRemotClassObject remoteClient, int Fyear, int StartMonth, int EndMonth, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, StartMonth, EndMonth, ProcName, StateCode, GSTAsseessId, GSTPremiseId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Print_GSTReport_DALC_GSTR1JsonGenerateNew", args);
            webexception = (BrasatiaException.BrasatiaException)args[7];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static bool Print_GSTReport_DALC_UpdateGSTR1Reconcile(this GetRemotClassObject remoteClient, Int64 AssesseeId, Int64 Premiseid, int Fyear, int StartMonthId, int EndMonth, string ProcName, string PremiseState, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, Premiseid, Fyear, StartMonthId, EndMonth, ProcName, PremiseState, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "Print_GSTReport_DALC_UpdateGSTR1Reconcile", args);
            webexception = (BrasatiaException.BrasatiaException)args[7];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet Print_GSTReport_DALC_GetDataGSTR1Reconcile(this GetRemotClassObject remoteClient, int Fyear, int StartMonth, int EndMonth, string ProcName, Int64 GSTAsseessId, Int64 GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, StartMonth, EndMonth, ProcName, GSTAsseessId, GSTPremiseId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Print_GSTReport_DALC_GetDataGSTR1Reconcile", args);
            webexception = (BrasatiaException.BrasatiaException)args[6];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet Get_RemoteUpdateToUnregister(this GetRemotClassObject remoteClient, int invoiceid, int Action, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { invoiceid, Action, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Get_RemoteUpdateToUnregister", args);
            webexception = (BrasatiaException.BrasatiaException)args[2];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet Print_GSTR2Report_DALC_GetDataPrint_GSTReportR2_GetDataSet_ByUSPName(this GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, Int64 AssesseeId, Int64 PremiseId, int args_MasterType, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, Month, ProcName, StateCode, AssesseeId, PremiseId, args_MasterType, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Print_GSTR2Report_DALC_GetDataPrint_GSTReportR2_GetDataSet_ByUSPName", args);
            webexception = (BrasatiaException.BrasatiaException)args[7];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet Print_GSTR2AReport_DALC_GetDataPrint_GSTReport_GetDataSet_ByUSPName(this GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, Month, ProcName, StateCode, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Print_GSTR2AReport_DALC_GetDataPrint_GSTReport_GetDataSet_ByUSPName", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet GST_GetTdsDetailsForDeposit(this GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, MonthId, Assesseeid, PremiseId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_GetTdsDetailsForDeposit", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static bool GST_TDSDetails_DALC_InsertRegMaster(this GetRemotClassObject remoteClient, Byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "GST_TDSDetails_DALC_InsertRegMaster", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static bool GST_TdsDetails_DALC_UpdateTDSDetails(this GetRemotClassObject remoteClient, Byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "GST_TdsDetails_DALC_UpdateTDSDetails", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet DALC_GetPurchaseList(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, double PartyId, int Fyear, int MonthId, string InvList, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, PartyId, Fyear, MonthId, InvList, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetPurchaseList", args);
            webexception = (BrasatiaException.BrasatiaException)args[6];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet GetDataGST_TDSDetailsByContractNo(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, double PartyId, int Fyear, int MonthId, string Contract_No, string InvList, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, PartyId, Fyear, MonthId, Contract_No, InvList, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GetDataGST_TDSDetailsByContractNo", args);
            webexception = (BrasatiaException.BrasatiaException)args[7];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet GetDataGST_TDSDetailsById(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, double Id, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, Id, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GetDataGST_TDSDetailsById", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet GetDataGST_TDSDetailsList(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GetDataGST_TDSDetailsList", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static bool gst_TDSDeposit_DALC_Insert(this GetRemotClassObject remoteClient, Byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "gst_TDSDeposit_DALC_Insert", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet GST_GetTdsDepositDataById(this GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, double Id, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, MonthId, Assesseeid, PremiseId, Id, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_GetTdsDepositDataById", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet GST_GetTdsDepositList(this GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, MonthId, Assesseeid, PremiseId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_GetTdsDepositList", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.4.cs
        public static DataSet PartyMaster_DALC_GetDataPartylistByPartyNewSEZ(this GetRemotClassObject remoteClient, long Assesseeid, long PremiseId, String PartyName, String ColumnName, String PartyGSTIN, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Assesseeid, PremiseId, PartyName, ColumnName, PartyGSTIN, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PartyMaster_DALC_GetDataPartylistByPartyNewSEZ", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        // GetRemotClassObject.5.cs
        public static bool gst_TallyLedgerMaster_DALC_Insert(this GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "gst_TallyLedgerMaster_DALC_Insert", args);
            webexception = (WebtelException.WebtelException)args[1];
            return result;
        }
        // GetRemotClassObject.5.cs
        public static DataSet gst_TallyLedgerMaster_DALC_GetDatagst_TallyLedgerMasterList(this GetRemotClassObject remoteClient, ref WebtelException.WebtelException webexception)
        {
            object[] args = new object[] { webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "gst_TallyLedgerMaster_DALC_GetDatagst_TallyLedgerMasterList", args);
            webexception = (WebtelException.WebtelException)args[0];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static bool GST_TransferLog_DALC_InsertTransferLogMaster(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "GST_TransferLog_DALC_InsertTransferLogMaster", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static DataSet DALC_GetTransferLogData(this GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetTransferLogData", args);
            webexception = (BrasatiaException.BrasatiaException)args[0];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static bool GST_TransferLog_DALC_UpdateTransferLogMaster(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "GST_TransferLog_DALC_UpdateTransferLogMaster", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static DataSet Print_GSTR4Report_DALC_GetDataPrint_GSTReportR4_GetDataSet_ByUSPName(this GetRemotClassObject remoteClient, int Fyear, int Month, string ProcName, string StateCode, long AssesseeId, long PremiseId, int args_MasterType, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Fyear, Month, ProcName, StateCode, AssesseeId, PremiseId, args_MasterType, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Print_GSTR4Report_DALC_GetDataPrint_GSTReportR4_GetDataSet_ByUSPName", args);
            webexception = (BrasatiaException.BrasatiaException)args[7];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static DataSet SaleRegisterMaster_DALC_GetCurrentMonthData_ELDABEX(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GetCurrentMonthData_ELDABEX", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static bool SaleRegisterMaster_DALC_InsertSaleRegisterMaster_ELDABEX(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "SaleRegisterMaster_DALC_InsertSaleRegisterMaster_ELDABEX", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static byte[] SaleRegisterMaster_DALC_GetDataForComparison(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, webexception };
            byte[] result = RemoteByName.Call<byte[]>(remoteClient, "SaleRegisterMaster_DALC_GetDataForComparison", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static DataSet SaleRegisterMaster_DALC_GetDataForRollBack(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GetDataForRollBack", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static bool SaleRegisterMaster_DALC_CheckIfGSTR1AExists(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "SaleRegisterMaster_DALC_CheckIfGSTR1AExists", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static DataSet SaleRegisterMaster_DALC_GetDataById(this GetRemotClassObject remoteClient, long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { Id, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GetDataById", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static bool SaleRegisterMaster_DALC_IfPendingActionsFound(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "SaleRegisterMaster_DALC_IfPendingActionsFound", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static bool SaleRegisterMaster_DALC_IfPendingActionsFoundQrty(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "SaleRegisterMaster_DALC_IfPendingActionsFoundQrty", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static bool SaleRegisterMaster_DALC_IfActionsTakenin1A(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "SaleRegisterMaster_DALC_IfActionsTakenin1A", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static bool gst_jobworkmaster_DALC_Insertgst_jobworkmaster(this GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "gst_jobworkmaster_DALC_Insertgst_jobworkmaster", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static DataSet gst_jobworkmaster_DALC_GetDatagst_jobworkmasterList(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, int ITC04FillingPrd, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, ITC04FillingPrd, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "gst_jobworkmaster_DALC_GetDatagst_jobworkmasterList", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static DataSet gst_jobworkmaster_DALC_GetDatagst_jobworkmasterList_Exist(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "gst_jobworkmaster_DALC_GetDatagst_jobworkmasterList_Exist", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static DataSet gst_jobworkmaster_DALC_GetCurrentMonthData(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, int _type, int ITC04FillingPrd, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, _type, ITC04FillingPrd, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "gst_jobworkmaster_DALC_GetCurrentMonthData", args);
            webexception = (BrasatiaException.BrasatiaException)args[6];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static DataSet GetDatasummaryRemote(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, Monthid, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GetDatasummaryRemote", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        // GetRemotClassObject.9.cs
        public static bool gst_jobwork_to_mfgmaster_DALC_Insertgst_jobwork_to_mfgmaster(this GetRemotClassObject remoteClient, byte[] jobwork_to_mfg, ref BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { jobwork_to_mfg, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "gst_jobwork_to_mfgmaster_DALC_Insertgst_jobwork_to_mfgmaster", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        // GetRemotClassObject.Part13.cs
        public static DataSet GSTR2DumpGetInvoiceMonthlyListNew(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception, int IsFrom2A2B = 0)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception, IsFrom2A2B };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GSTR2DumpGetInvoiceMonthlyListNew", args);
            webexception = (WebtelException.WebtelException)args[4];
            return result;
        }
        // GetRemotClassObject.Part13.cs
        public static DataSet InwsupfromISD_DALC_GetDataPartylist_Quarterly(this GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, string Monthid, int Fyear, ref WebtelException.WebtelException webexception)
        {
            object[] args = new object[] { Assesseeid, PremiseId, Monthid, Fyear, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "InwsupfromISD_DALC_GetDataPartylist_Quarterly", args);
            webexception = (WebtelException.WebtelException)args[4];
            return result;
        }
        // GetRemotClassObject.Part13.cs
        public static DataSet GSTR3BAmmendment_remote_Quarterly(this GetRemotClassObject remoteClient, int Fyear, string Month, string ProcName, double GSTAsseessId, double GSTPremiseId, string Premisestatecode, ref WebtelException.WebtelException webexception)
        {
            object[] args = new object[] { Fyear, Month, ProcName, GSTAsseessId, GSTPremiseId, Premisestatecode, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GSTR3BAmmendment_remote_Quarterly", args);
            webexception = (WebtelException.WebtelException)args[6];
            return result;
        }
        // GetRemotClassObject.Part13.cs
        public static bool PurchaseIMPG_DALC_InsertPurchageIMPG_2BData(this GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "PurchaseIMPG_DALC_InsertPurchageIMPG_2BData", args);
            webexception = (WebtelException.WebtelException)args[1];
            return result;
        }
        // GetRemotClassObject.Part13.cs
        public static bool PurchaseIMPG_DALC_UpdatePurchaseIMPG2B_Data(this GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "PurchaseIMPG_DALC_UpdatePurchaseIMPG2B_Data", args);
            webexception = (WebtelException.WebtelException)args[1];
            return result;
        }
        // GetRemotClassObject.Part13.cs
        public static DataSet PurchaseIMPG2B_DALC_GetPurchaseIMPG2bList(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG2B_DALC_GetPurchaseIMPG2bList", args);
            webexception = (WebtelException.WebtelException)args[4];
            return result;
        }
        // GetRemotClassObject.Part13.cs
        public static DataSet CHECKDATACDNB2B2B(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string MonthId, ref WebtelException.WebtelException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "CHECKDATACDNB2B2B", args);
            webexception = (WebtelException.WebtelException)args[4];
            return result;
        }
        // GetRemotClassObject.Part13.cs
        public static DataSet CHECKDATACDNB2B2BAcct(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string MonthId, ref WebtelException.WebtelException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "CHECKDATACDNB2B2BAcct", args);
            webexception = (WebtelException.WebtelException)args[4];
            return result;
        }
        // GetRemotClassObject.Part13.cs
        public static DataSet PurchaseIMPG_DALC_GetPurchageIMPGSEZAnnually(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref WebtelException.WebtelException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG_DALC_GetPurchageIMPGSEZAnnually", args);
            webexception = (WebtelException.WebtelException)args[5];
            return result;
        }
        // GetRemotClassObject.Part13.cs
        public static DataSet Get2PurchageDataAnnualActionsIMPGSEZ(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "Get2PurchageDataAnnualActionsIMPGSEZ", args);
            webexception = (WebtelException.WebtelException)args[3];
            return result;
        }
        // GetRemotClassObject.Part13.cs
        public static DataSet PurchaseIMPG_DALC_Get2PurchageDataCompAnnuallyIMPGSEZ(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref WebtelException.WebtelException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "PurchaseIMPG_DALC_Get2PurchageDataCompAnnuallyIMPGSEZ", args);
            webexception = (WebtelException.WebtelException)args[5];
            return result;
        }
        // GetRemotClassObject.Part13.cs
        public static bool GST_ReportTemplate_DALC_InsertReportBytes(this GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
        {
            object[] args = new object[] { bData, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "GST_ReportTemplate_DALC_InsertReportBytes", args);
            webexception = (WebtelException.WebtelException)args[1];
            return result;
        }
        // GetRemotClassObject.Part13.cs
        public static bool GST_ReportTemplate_DALC_InsertReport(this GetRemotClassObject remoteClient, List<EntityPChild> ReportTemplateList, ref WebtelException.WebtelException webexception)
        {
            object[] args = new object[] { ReportTemplateList, webexception };
            bool result = RemoteByName.Call<bool>(remoteClient, "GST_ReportTemplate_DALC_InsertReport", args);
            webexception = (WebtelException.WebtelException)args[1];
            return result;
        }
        // GetRemotClassObject.Part13.cs
        public static DataSet GST_ReportTemplate_DALC_GetReportData(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int QueryType, int ReportType, ref WebtelException.WebtelException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, QueryType, ReportType, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_ReportTemplate_DALC_GetReportData", args);
            webexception = (WebtelException.WebtelException)args[4];
            return result;
        }
        // GetRemotClassObject.Part13.cs
        public static DataSet GST_ReportTemplate_DALC_GetReportDataProc(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, string ProcName, int QueryType, int ReportType, ref WebtelException.WebtelException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, ProcName, QueryType, ReportType, webexception };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GST_ReportTemplate_DALC_GetReportDataProc", args);
            webexception = (WebtelException.WebtelException)args[7];
            return result;
        }
    }
}
