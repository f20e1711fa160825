/*
 * Adapts the server object's sale-register members to the names and carrier types that
 * GST_SaleRegisterMaster_BLL calls them by, as extension methods on GetRemotClassObject. Each
 * member forwards its arguments in order to one server member and returns that result unchanged,
 * except two that receive a byte[] and turn it into a DataSet. Error details travel through an
 * exception object passed by ref. Some server members fill a WebtelException, converted with
 * ExceptionCarrier.AsBrasatia; others fill a BrasatiaException handed back as is. The GSTIN lookup
 * instead returns two ids through out parameters and uses no exception object.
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
    /// <summary>
    /// The server object's members under the names and carrier types GST_SaleRegisterMaster_BLL calls
    /// them by, each calling the facade member that does the job.
    /// Members that hand a DataSet back as byte[] are read back into the DataSet the business class expects.
    /// </summary>
    internal static partial class RemoteCalls
    {
        /// <summary>
        /// Saves a list of EntityPChild rows through the server's list insert, and the bool is the
        /// server's result. The WebtelException is created first so the ref argument is assigned.
        /// webexception is set only after the call returns, so if the call throws, the caller gets
        /// that exception and no carrier.
        /// </summary>
        public static bool fnSaveSaleRegisterRecordPart(this GetRemotClassObject remoteClient, List<EntityPChild> SaleRegisterList, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.SaleRegisterMaster_DALC_InsertSaleRegisterMasterList(SaleRegisterList, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Byte-buffer counterpart of the list save: the serialized data goes to the server's
        /// single insert member, and the carrier is converted the same way.
        /// </summary>
        public static bool fnSaveSaleRegisterBuffer(this GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.SaleRegisterMaster_DALC_InsertSaleRegisterMaster(bData, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// The update members take a BrasatiaException directly, so no conversion is needed.
        /// webexception receives whatever object e refers to after the call, which may be a
        /// different instance if the server reassigns the ref argument.
        /// </summary>
        public static bool fnUpdateSaleRegisterRecords(this GetRemotClassObject remoteClient, List<EntityPChild> SaleRegisterList, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.SaleRegisterMaster_DALC_UpdateSaleRegisterMaster1(SaleRegisterList, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Buffer form of the update, with the same direct carrier handling as the list update.
        /// </summary>
        public static bool fnUpdateSaleRegisterBuffer(this GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.SaleRegisterMaster_DALC_UpdateSaleRegisterMaster(bData, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Calls the same server member name as fnDeleteSaleRegisterMaster, but the overload that
        /// takes a byte buffer, so bData decides what is deleted.
        /// </summary>
        public static bool fnDeleteSaleRegister(this GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.SaleRegisterMaster_DALC_DeleteSaleRegister(bData, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Takes no ids or data and calls the parameterless overload of the server delete, so the
        /// server member alone decides which records go.
        /// </summary>
        public static bool fnDeleteSaleRegisterMaster(this GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.SaleRegisterMaster_DALC_DeleteSaleRegister(ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Deletes by a single invoice id. An id that matches nothing is reported only through the
        /// server's bool and carrier; nothing is checked here.
        /// </summary>
        public static bool fnDeleteSaleRegisterByInvoiceId(this GetRemotClassObject remoteClient, long InvoiceId, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.SaleRegisterMaster_DALC_DeleteSaleByInvoiceId(InvoiceId, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Reads one invoice by id. The DataSet is returned as the server built it, with no null or
        /// empty check here.
        /// </summary>
        public static DataSet GetInvoiceData(this GetRemotClassObject remoteClient, long InvoiceId, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.DALC_GetInvoiceData(InvoiceId, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Same kind of lookup, but it also forwards a ComputaionSubGSTR object and uses the
        /// WebtelException path instead of the direct one used by GetInvoiceData.
        /// </summary>
        public static DataSet GetInvoiceDataByID(this GetRemotClassObject remoteClient, long InvoiceId, ComputaionSubGSTR objComputaionSubGSTR, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.DALC_GetInvoiceDataByID(InvoiceId, objComputaionSubGSTR, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Existence check keyed on assessee, premise, year, invoice id, invoice number and invoice
        /// year; the bool comes straight from the server. The two int years sit apart in the
        /// signature and are forwarded by position, so swapping them at the call site would not be
        /// caught.
        /// </summary>
        public static bool fnifInvoiceExist(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, long InvoiceId, string InvoiceNo, int InvYear, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            bool result = remoteClient.DALC_IfInvoiceExist(AssesseeId, PremiseId, Fyear, InvoiceId, InvoiceNo, InvYear, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Fetches zero-rated B2B invoices for one month. The server member carries a GetRemote
        /// prefix but takes the same arguments in the same order.
        /// </summary>
        public static DataSet GetInvoiceB2BZeroRated(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.GetRemoteGetInvoiceB2BZeroRated(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Assessee and premise ids arrive here as double and are forwarded as double, unlike the
        /// long ids most other members take, so callers holding long values convert them
        /// implicitly.
        /// </summary>
        public static DataSet GetInvoiceList(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GSTR1GetInvoiceList(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Adds an invoice number filter to the monthly list. The string is forwarded unchanged,
        /// with no trimming or null check.
        /// </summary>
        public static DataSet GetInvoiceListByInvoiceNo(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, string InvoiceNo, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GSTR1GetInvoiceListByInvoiceNo(AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// In this signature the out carrier sits before _IsParty. It is passed by ref in the same
        /// position to the server member, so callers supply _IsParty after the out argument.
        /// </summary>
        public static DataSet GetInvoiceListCons(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception, int _IsParty)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GSTR1GetInvoiceListCons(AssesseeId, PremiseId, Fyear, MonthId, ref e, _IsParty);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Type is a free string passed through; the server decides which values it accepts.
        /// </summary>
        public static DataSet GetModifiedInvoiceById(this GetRemotClassObject remoteClient, long InvoiceID, string Type, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetModifiedInvoiceById(InvoiceID, Type, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// B2CS report for one month, read through the server's GetB2CSDataDALC; the month arrives
        /// as monthid and is forwarded in fourth position like the other readers.
        /// </summary>
        public static DataSet GetReportB2CS(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int monthid, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.GetB2CSDataDALC(AssesseeId, PremiseId, Fyear, monthid, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Item-wise form of the B2CS report, with the same arguments and the same direct carrier
        /// handling.
        /// </summary>
        public static DataSet GetReportB2CSItemWise(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int monthid, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.GetB2CSItemWiseDataDALC(AssesseeId, PremiseId, Fyear, monthid, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Forwards both the procedure name and an Action code as given, so the caller decides
        /// which server procedure runs and with which action.
        /// </summary>
        public static DataSet GetInvoiceListConsNew(this GetRemotClassObject remoteClient, double AsseseeId, double Premiseid, int Fyear, int Monthid, string Procname, int Action, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GSTR1GetInvoiceListConsNew(AsseseeId, Premiseid, Fyear, Monthid, Procname, Action, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// statecode sits before monthid here, the reverse of the id, year, month order most
        /// members use, and it is forwarded in that same position.
        /// </summary>
        public static DataSet GetReportPoswise(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string statecode, int monthid, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetReportPoswise(AssesseeId, PremiseId, Fyear, statecode, monthid, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// The server returns this list as byte[]. webexception is set before
        /// Multiplicites.GetDataSetFromByte turns the bytes into a DataSet, so the carrier is
        /// already written through to the caller if decoding fails.
        /// </summary>
        public static DataSet GetInvoiceListConsAmended(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            byte[] result = remoteClient.SaleRegisterMaster_DALC_GSTR1GetInvoiceListConsAmended(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return Multiplicites.GetDataSetFromByte(result);
        }
        /// <summary>
        /// List for comparison for one month; the double ids and direct carrier match the other
        /// GSTR1 list members.
        /// </summary>
        public static DataSet GetInvoiceListForCompare(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetInvoicelistForCompare(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Whole-year list: no month argument is taken or sent.
        /// </summary>
        public static DataSet GetInvoiceListYearly(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetInvoicelistYearly(AssesseeId, PremiseId, Fyear, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Monthly counterpart of the yearly list, forwarding monthid as the fourth argument.
        /// </summary>
        public static DataSet GetInvoiceListmonthly(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int monthid, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetInvoicelistmonthly(AssesseeId, PremiseId, Fyear, monthid, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Current month data goes through the WebtelException path and is converted before return,
        /// unlike the neighbouring list members.
        /// </summary>
        public static DataSet GetCurrentMonthData(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// The refund variant takes MonthId as a string plus a Type code and calls the server's
        /// ...New member. The string month is not parsed or validated here.
        /// </summary>
        public static DataSet GetCurrentMonthDataRefund(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, string MonthId, int Type, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetCurrentMonthDataNew(AssesseeId, PremiseId, Fyear, MonthId, Type, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// The inner call binds to the server object's own GetComparisonOf3b, because C# prefers an
        /// applicable instance method and this extension's out BrasatiaException could not take a
        /// ref WebtelException. It is not a recursive call.
        /// </summary>
        public static DataSet GetComparisonOf3b(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.GetComparisonOf3b(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Quarterly form: MonthId is a string, and the inner call again binds to the server's own
        /// member of the same name.
        /// </summary>
        public static DataSet GetComparisonOf3bQuterly(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.GetComparisonOf3bQuterly(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// HSN summary for one month; ReturnType is an int code forwarded as is.
        /// </summary>
        public static DataSet GSTR1_GetHSNSummaryData(this GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, int ReturnType, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GSTR1_GetHSNSummaryData(AssesseeId, PremiseId, Fyear, MonthId, ReturnType, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Deletes the invoices listed in LstInvoiceId through the named procedure and table. The
        /// LogTransaction follows the ref carrier, matching the server signature's order.
        /// </summary>
        public static bool DeleteInvoice(this GetRemotClassObject remoteClient, int Month, int Fyear, string ProcName, string FormType, long AssesseeId, long PremiseId, ArrayList LstInvoiceId, string TableName, out BrasatiaException.BrasatiaException webexception, LogTransaction dictionary)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.Delete_SaleRegisterMaster_DALC_DeleteInvoice(Month, Fyear, ProcName, FormType, AssesseeId, PremiseId, LstInvoiceId, TableName, ref e, dictionary);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Log report data for a date range passed as strings, which are not parsed here.
        /// ModuleName follows the carrier, as in the server signature.
        /// </summary>
        public static DataSet LogReportExcel(this GetRemotClassObject remoteClient, string FromDate, string ToDate, int Fyear, int MonthId, long AssesseeId, long PremiseId, out BrasatiaException.BrasatiaException webexception, string ModuleName)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.LogReportExcel_Remote(FromDate, ToDate, Fyear, MonthId, AssesseeId, PremiseId, ref e, ModuleName);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Deleted-log counterpart of LogReportExcel, with the same argument order. It calls the
        /// server's LoadLogData member and converts a WebtelException.
        /// </summary>
        public static DataSet LoadDeletedLogData(this GetRemotClassObject remoteClient, string FromDate, string ToDate, int Fyear, int MonthId, long AssesseeId, long PremiseId, out BrasatiaException.BrasatiaException webexception, string ModuleName)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_LoadLogData(FromDate, ToDate, Fyear, MonthId, AssesseeId, PremiseId, ref e, ModuleName);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Although it returns a DataSet, it passes the table name and LogTransaction to the
        /// server's DeleteP member and returns whatever DataSet that member gives back.
        /// </summary>
        public static DataSet DeletePremium(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, string TableName, LogTransaction dictionary, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_DeleteP(AssesseeId, PremiseId, Fyear, MonthId, TableName, dictionary, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Fetches the ELDABEX GSTR1 data for one month from the server member with the same
        /// suffix, returning it unchanged.
        /// </summary>
        public static DataSet GetGSTR1DataELDABEX(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetGSTR1DataELDABEX(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Monthly GSTR1 E data read with the same arguments and direct carrier handling as the
        /// previous member.
        /// </summary>
        public static DataSet GetGSTR1EData(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetGSTR1EData(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Year-level read: no month is sent, and the DataSet lists the months for which B2B data
        /// was downloaded, as the server member builds it.
        /// </summary>
        public static DataSet GetDownloadedB2BmonthList(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetDownloadedB2BmonthList(AssesseeId, PremiseId, Fyear, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// AL is an ArrayList built by the caller and forwarded untouched, so its contents decide
        /// what the server returns for this period.
        /// </summary>
        public static DataSet GetDataSet(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetDataSet(AssesseeId, PremiseId, Fyear, MonthId, AL, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Only the ArrayList is sent, with no assessee, premise or period, so any scoping must
        /// already be inside AL.
        /// </summary>
        public static bool ExecuteNonQuery(this GetRemotClassObject remoteClient, ArrayList AL, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.SaleRegisterMaster_DALC_ExecuteNonQuery(AL, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Quarterly HSN summary: MonthId is a string and the ids are long, unlike the monthly
        /// version's int month and double ids.
        /// </summary>
        public static DataSet GSTR1_GetHSNSummaryDataQtrly(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, string MonthId, int ReturnType, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GSTR1_GetHSNSummaryDataQtrly(AssesseeId, PremiseId, Fyear, MonthId, ReturnType, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// HSN details take a ReturnType object rather than an int code and go through the
        /// WebtelException path.
        /// </summary>
        public static DataSet GetDataSaleHSNDetails(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ReturnType objReturnType, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.GST1SaleRegisterMaster_DALC_GetDataSaleHSNDetails(AssesseeId, PremiseId, Fyear, MonthId, objReturnType, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Rate-wise counterpart of the HSN details, with the same arguments and carrier
        /// conversion.
        /// </summary>
        public static DataSet GetDataSaleRateWiseDetails(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ReturnType objReturnType, out BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = new WebtelException.WebtelException();
            DataSet result = remoteClient.GST1SaleRegisterMaster_DALC_GetDataSaleRateWiseDetails(AssesseeId, PremiseId, Fyear, MonthId, objReturnType, ref e);
            webexception = ExceptionCarrier.AsBrasatia(e);
            return result;
        }
        /// <summary>
        /// Returns a DataSet rather than a bool, so the caller reads the result for the ids in AL
        /// from its rows.
        /// </summary>
        public static DataSet IsInvoiceIdUtilized(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_IsInvoiceIdUtilized(AssesseeId, PremiseId, Fyear, MonthId, AL, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// InvoiceId comes after the out carrier here and in the server call. InvFyear and InvMonth
        /// are separate from Fyear and MonthId and are forwarded in their own positions.
        /// </summary>
        public static DataSet GetInvoiceDataByInum(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, out BrasatiaException.BrasatiaException webexception, long InvoiceId)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetInvoiceDataByInum(AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, InvFyear, InvMonth, ref e, InvoiceId);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Bool check keyed on the invoice number within one month. The result is the server's
        /// answer, and the number is sent without trimming.
        /// </summary>
        public static bool IsInumAlreadyExistAmmended(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.SaleRegisterMaster_DALC_IsInumAlreadyExistAmmended(AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Uploaded data for one month, returned as the server built it.
        /// </summary>
        public static DataSet GetUploadedData(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetUploaded(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Second member whose server side answers in byte[]. As with the amended consolidated
        /// list, the carrier is set first and then Multiplicites.GetDataSetFromByte builds the
        /// DataSet.
        /// </summary>
        public static DataSet GetDataForAmmend(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            byte[] result = remoteClient.SaleRegisterMaster_DALC_GetDataForAmmend(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = e;
            return Multiplicites.GetDataSetFromByte(result);
        }
        /// <summary>
        /// Yearly list of amended entries; no month argument is taken or sent.
        /// </summary>
        public static DataSet GetAmmendedListYearly(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetAmmendedListYearly(AssesseeId, PremiseId, Fyear, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Amendment flag for one invoice, forwarding the ComputaionSubGSTR object together with
        /// the id.
        /// </summary>
        public static DataSet GetAmendmentFlagByID(this GetRemotClassObject remoteClient, long InvoiceId, ComputaionSubGSTR objComputaionSubGSTR, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.DALC_GetAmendmentFlagByID(InvoiceId, objComputaionSubGSTR, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Multi-invoice form of the amendment flag, scoped by assessee and premise instead of a
        /// single invoice id.
        /// </summary>
        public static DataSet GetAmendmentFlagMultiple(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, ComputaionSubGSTR objComputaionSubGSTR, out BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.DALC_GetAmendmentFlagMultiple(AssesseeId, PremiseId, objComputaionSubGSTR, ref e);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Amended form of DeleteInvoice: it also forwards LstOrgInvoiceId alongside LstInvoiceId,
        /// both as given, with the LogTransaction last.
        /// </summary>
        public static bool DeleteInvoiceAmended(this GetRemotClassObject remoteClient, int Month, int Fyear, string ProcName, string FormType, long AssesseeId, long PremiseId, ArrayList LstInvoiceId, ArrayList LstOrgInvoiceId, string TableName, out BrasatiaException.BrasatiaException webexception, LogTransaction dictionary)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.Delete_SaleRegisterMaster_DALC_DeleteInvoiceAmended(Month, Fyear, ProcName, FormType, AssesseeId, PremiseId, LstInvoiceId, LstOrgInvoiceId, TableName, ref e, dictionary);
            webexception = e;
            return result;
        }
        /// <summary>
        /// Amended counterpart of GetInvoiceDataByInum, with the identical argument order,
        /// including InvoiceId after the carrier.
        /// </summary>
        public static DataSet GetInvoiceDataByInumAmended(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, out BrasatiaException.BrasatiaException webexception, long InvoiceId)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.SaleRegisterMaster_DALC_GetInvoiceDataByInumAmended(AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, InvFyear, InvMonth, ref e, InvoiceId);
            webexception = e;
            return result;
        }
        /// <summary>
        /// The server member fills two ref longs. An out parameter cannot be passed by ref before
        /// it is assigned, so locals starting at 0L stand in; if the server leaves them untouched,
        /// the caller gets 0 for both ids. Because ref arguments are passed, the call binds to the
        /// server's own member rather than this extension, and no exception carrier is involved.
        /// </summary>
        public static void GetGSTINAssesseeAndPremiseId(this GetRemotClassObject remoteClient, string gstin, out long assesseeId, out long premiseId)
        {
            long foundAssesseeId = 0L;
            long foundPremiseId = 0L;
            remoteClient.GetGSTINAssesseeAndPremiseId(gstin, ref foundAssesseeId, ref foundPremiseId);
            assesseeId = foundAssesseeId;
            premiseId = foundPremiseId;
        }
    }
}
