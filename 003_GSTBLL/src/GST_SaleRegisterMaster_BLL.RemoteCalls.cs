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
    /// The server object's members under the names and carrier types GST_SaleRegisterMaster_BLL calls
    /// them by. Members of the built facade pieces are called directly; those of GetRemotClassObject.2.cs,
    /// which GSTDALC does not build yet, by name (RemoteByName). Members that hand a DataSet back as
    /// byte[] are read back into the DataSet the business class expects.
    /// </summary>
    internal static partial class RemoteCalls
    {
        public static bool fnSaveSaleRegisterRecordPart(this GetRemotClassObject remoteClient, List<EntityPChild> SaleRegisterList, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.SaleRegisterMaster_DALC_InsertSaleRegisterMasterList(SaleRegisterList, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static bool fnSaveSaleRegisterBuffer(this GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.SaleRegisterMaster_DALC_InsertSaleRegisterMaster(bData, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static bool fnUpdateSaleRegisterRecords(this GetRemotClassObject remoteClient, List<EntityPChild> SaleRegisterList, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { SaleRegisterList, new BrasatiaException.BrasatiaException() };
            bool result = RemoteByName.Call<bool>(remoteClient, "SaleRegisterMaster_DALC_UpdateSaleRegisterMaster1", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        public static bool fnUpdateSaleRegisterBuffer(this GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { bData, new BrasatiaException.BrasatiaException() };
            bool result = RemoteByName.Call<bool>(remoteClient, "SaleRegisterMaster_DALC_UpdateSaleRegisterMaster", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        public static bool fnDeleteSaleRegister(this GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.SaleRegisterMaster_DALC_DeleteSaleRegister(bData, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static bool fnDeleteSaleRegisterMaster(this GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.SaleRegisterMaster_DALC_DeleteSaleRegister(ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static bool fnDeleteSaleRegisterByInvoiceId(this GetRemotClassObject remoteClient, long InvoiceId, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { InvoiceId, new BrasatiaException.BrasatiaException() };
            bool result = RemoteByName.Call<bool>(remoteClient, "SaleRegisterMaster_DALC_DeleteSaleByInvoiceId", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        public static DataSet GetInvoiceData(this GetRemotClassObject remoteClient, long InvoiceId, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { InvoiceId, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetInvoiceData", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        public static DataSet GetInvoiceDataByID(this GetRemotClassObject remoteClient, long InvoiceId, ComputaionSubGSTR objComputaionSubGSTR, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.DALC_GetInvoiceDataByID(InvoiceId, objComputaionSubGSTR, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static bool fnifInvoiceExist(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, long InvoiceId, string InvoiceNo, int InvYear, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.DALC_IfInvoiceExist(AssesseeId, PremiseId, Fyear, InvoiceId, InvoiceNo, InvYear, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetInvoiceB2BZeroRated(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GetRemoteGetInvoiceB2BZeroRated", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        public static DataSet GetInvoiceList(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GSTR1GetInvoiceList", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        public static DataSet GetInvoiceListByInvoiceNo(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, string InvoiceNo, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GSTR1GetInvoiceListByInvoiceNo", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        public static DataSet GetInvoiceListCons(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception, int _IsParty)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, new BrasatiaException.BrasatiaException(), _IsParty };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GSTR1GetInvoiceListCons", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        public static DataSet GetModifiedInvoiceById(this GetRemotClassObject remoteClient, long InvoiceID, string Type, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { InvoiceID, Type, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GetModifiedInvoiceById", args);
            webexception = (BrasatiaException.BrasatiaException)args[2];
            return result;
        }
        public static DataSet GetReportB2CS(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int monthid, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, monthid, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GetB2CSDataDALC", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        public static DataSet GetReportB2CSItemWise(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int monthid, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, monthid, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "GetB2CSItemWiseDataDALC", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        public static DataSet GetInvoiceListConsNew(this GetRemotClassObject remoteClient, double AsseseeId, double Premiseid, int Fyear, int Monthid, string Procname, int Action, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AsseseeId, Premiseid, Fyear, Monthid, Procname, Action, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GSTR1GetInvoiceListConsNew", args);
            webexception = (BrasatiaException.BrasatiaException)args[6];
            return result;
        }
        public static DataSet GetReportPoswise(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string statecode, int monthid, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, statecode, monthid, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GetReportPoswise", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        public static DataSet GetInvoiceListConsAmended(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, new BrasatiaException.BrasatiaException() };
            byte[] result = RemoteByName.Call<byte[]>(remoteClient, "SaleRegisterMaster_DALC_GSTR1GetInvoiceListConsAmended", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return Multiplicites.GetDataSetFromByte(result);
        }
        public static DataSet GetInvoiceListForCompare(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GetInvoicelistForCompare", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        public static DataSet GetInvoiceListYearly(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GetInvoicelistYearly", args);
            webexception = (BrasatiaException.BrasatiaException)args[3];
            return result;
        }
        public static DataSet GetInvoiceListmonthly(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int monthid, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, monthid, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GetInvoicelistmonthly", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        public static DataSet GetCurrentMonthData(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetCurrentMonthDataRefund(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, string MonthId, int Type, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetCurrentMonthDataNew(AssesseeId, PremiseId, Fyear, MonthId, Type, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetComparisonOf3b(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.GetComparisonOf3b(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetComparisonOf3bQuterly(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.GetComparisonOf3bQuterly(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GSTR1_GetHSNSummaryData(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int ReturnType, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, ReturnType, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GSTR1_GetHSNSummaryData", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        public static bool DeleteInvoice(this GetRemotClassObject remoteClient, int Month, int Fyear, string ProcName, string FormType, long AssesseeId, long PremiseId, ArrayList LstInvoiceId, string TableName, out BrasatiaException.BrasatiaException webexception, LogTransaction dictionary)
        {
            object[] args = new object[] { Month, Fyear, ProcName, FormType, AssesseeId, PremiseId, LstInvoiceId, TableName, new BrasatiaException.BrasatiaException(), dictionary };
            bool result = RemoteByName.Call<bool>(remoteClient, "Delete_SaleRegisterMaster_DALC_DeleteInvoice", args);
            webexception = (BrasatiaException.BrasatiaException)args[8];
            return result;
        }
        public static DataSet LogReportExcel(this GetRemotClassObject remoteClient, string FromDate, string ToDate, int Fyear, int MonthId, long AssesseeId, long PremiseId, out BrasatiaException.BrasatiaException webexception, string ModuleName)
        {
            object[] args = new object[] { FromDate, ToDate, Fyear, MonthId, AssesseeId, PremiseId, new BrasatiaException.BrasatiaException(), ModuleName };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "LogReportExcel_Remote", args);
            webexception = (BrasatiaException.BrasatiaException)args[6];
            return result;
        }
        public static DataSet LoadDeletedLogData(this GetRemotClassObject remoteClient, string FromDate, string ToDate, int Fyear, int MonthId, long AssesseeId, long PremiseId, out BrasatiaException.BrasatiaException webexception, string ModuleName)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_LoadLogData(FromDate, ToDate, Fyear, MonthId, AssesseeId, PremiseId, ref e, ModuleName);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet DeletePremium(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, string TableName, LogTransaction dictionary, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_DeleteP(AssesseeId, PremiseId, Fyear, MonthId, TableName, dictionary, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetGSTR1DataELDABEX(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GetGSTR1DataELDABEX", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        public static DataSet GetGSTR1EData(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GetGSTR1EData", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        public static DataSet GetDownloadedB2BmonthList(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GetDownloadedB2BmonthList", args);
            webexception = (BrasatiaException.BrasatiaException)args[3];
            return result;
        }
        public static DataSet GetDataSet(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, AL, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GetDataSet", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        public static bool ExecuteNonQuery(this GetRemotClassObject remoteClient, ArrayList AL, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AL, new BrasatiaException.BrasatiaException() };
            bool result = RemoteByName.Call<bool>(remoteClient, "SaleRegisterMaster_DALC_ExecuteNonQuery", args);
            webexception = (BrasatiaException.BrasatiaException)args[1];
            return result;
        }
        public static DataSet GSTR1_GetHSNSummaryDataQtrly(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string MonthId, int ReturnType, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, ReturnType, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GSTR1_GetHSNSummaryDataQtrly", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        public static DataSet GetDataSaleHSNDetails(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ReturnType objReturnType, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.GST1SaleRegisterMaster_DALC_GetDataSaleHSNDetails(AssesseeId, PremiseId, Fyear, MonthId, objReturnType, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet GetDataSaleRateWiseDetails(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ReturnType objReturnType, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.GST1SaleRegisterMaster_DALC_GetDataSaleRateWiseDetails(AssesseeId, PremiseId, Fyear, MonthId, objReturnType, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        public static DataSet IsInvoiceIdUtilized(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, AL, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_IsInvoiceIdUtilized", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        public static DataSet GetInvoiceDataByInum(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, out BrasatiaException.BrasatiaException webexception, long InvoiceId)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, InvFyear, InvMonth, new BrasatiaException.BrasatiaException(), InvoiceId };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GetInvoiceDataByInum", args);
            webexception = (BrasatiaException.BrasatiaException)args[7];
            return result;
        }
        public static bool IsInumAlreadyExistAmmended(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, new BrasatiaException.BrasatiaException() };
            bool result = RemoteByName.Call<bool>(remoteClient, "SaleRegisterMaster_DALC_IsInumAlreadyExistAmmended", args);
            webexception = (BrasatiaException.BrasatiaException)args[5];
            return result;
        }
        public static DataSet GetUploadedData(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GetUploaded", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return result;
        }
        public static DataSet GetDataForAmmend(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, new BrasatiaException.BrasatiaException() };
            byte[] result = RemoteByName.Call<byte[]>(remoteClient, "SaleRegisterMaster_DALC_GetDataForAmmend", args);
            webexception = (BrasatiaException.BrasatiaException)args[4];
            return Multiplicites.GetDataSetFromByte(result);
        }
        public static DataSet GetAmmendedListYearly(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GetAmmendedListYearly", args);
            webexception = (BrasatiaException.BrasatiaException)args[3];
            return result;
        }
        public static DataSet GetAmendmentFlagByID(this GetRemotClassObject remoteClient, long InvoiceId, ComputaionSubGSTR objComputaionSubGSTR, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { InvoiceId, objComputaionSubGSTR, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetAmendmentFlagByID", args);
            webexception = (BrasatiaException.BrasatiaException)args[2];
            return result;
        }
        public static DataSet GetAmendmentFlagMultiple(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, ComputaionSubGSTR objComputaionSubGSTR, out BrasatiaException.BrasatiaException webexception)
        {
            object[] args = new object[] { AssesseeId, PremiseId, objComputaionSubGSTR, new BrasatiaException.BrasatiaException() };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetAmendmentFlagMultiple", args);
            webexception = (BrasatiaException.BrasatiaException)args[3];
            return result;
        }
        public static bool DeleteInvoiceAmended(this GetRemotClassObject remoteClient, int Month, int Fyear, string ProcName, string FormType, long AssesseeId, long PremiseId, ArrayList LstInvoiceId, ArrayList LstOrgInvoiceId, string TableName, out BrasatiaException.BrasatiaException webexception, LogTransaction dictionary)
        {
            object[] args = new object[] { Month, Fyear, ProcName, FormType, AssesseeId, PremiseId, LstInvoiceId, LstOrgInvoiceId, TableName, new BrasatiaException.BrasatiaException(), dictionary };
            bool result = RemoteByName.Call<bool>(remoteClient, "Delete_SaleRegisterMaster_DALC_DeleteInvoiceAmended", args);
            webexception = (BrasatiaException.BrasatiaException)args[9];
            return result;
        }
        public static DataSet GetInvoiceDataByInumAmended(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, out BrasatiaException.BrasatiaException webexception, long InvoiceId)
        {
            object[] args = new object[] { AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, InvFyear, InvMonth, new BrasatiaException.BrasatiaException(), InvoiceId };
            DataSet result = RemoteByName.Call<DataSet>(remoteClient, "SaleRegisterMaster_DALC_GetInvoiceDataByInumAmended", args);
            webexception = (BrasatiaException.BrasatiaException)args[7];
            return result;
        }
        public static void GetGSTINAssesseeAndPremiseId(this GetRemotClassObject remoteClient, string gstin, out long assesseeId, out long premiseId)
        {
            object[] args = new object[] { gstin, 0L, 0L };
            RemoteByName.Call<object>(remoteClient, "GetGSTINAssesseeAndPremiseId", args);
            assesseeId = (long)args[1];
            premiseId = (long)args[2];
        }
    }
}
